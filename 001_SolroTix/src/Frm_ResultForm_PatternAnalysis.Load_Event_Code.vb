Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Sub Load_Event_Code()
        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try


        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If
        'for_Quadrant
        Dim Qry_Amt As String
        Dim gReIncrVal_Fld As String
        Qry_Amt = Nothing
        gReIncrVal_Fld = Nothing
        Try
            For I = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(I).ToString = gReIncrVal Or gRESelFld_ToDis(I).ToString = gReFirstFld Or gRESelFld_ToDis(I).ToString = gReSecFld Then
                    Continue For
                End If
                gReIncrVal_Fld += "[" & gRESelFld_ToDis(I).ToString & "]" & ","
            Next
            gReIncrVal_Fld = gReIncrVal_Fld.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                Pri_MidRangeValue = (Val(gReMaxVal) - Val(gReMinVal)) / 2
                Pri_MidRangeValue = Pri_MidRangeValue + Val(gReMinVal)
                Sec_MidRangeValue = (Val(gReMaxVal1) - Val(gReMinVal1)) / 2
                Sec_MidRangeValue = Sec_MidRangeValue + Val(gReMinVal1)
            ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                'for_first
                Dim Price_Interval As Double
                Price_Interval = 0
                Price_Interval = (gReMaxVal - gReMinVal) / 4
                Pri_Q1_Value = gReMinVal + Price_Interval
                Pri_Q2_Value = Pri_Q1_Value + Price_Interval
                Pri_Q3_Value = Pri_Q2_Value + Price_Interval
                Pri_Q4_Value = Pri_Q3_Value + Price_Interval
                If Pri_Q4_Value = gReMaxVal Then
                    'pass
                Else
                    Pri_Q4_Value = gReMaxVal  'if anything missing, then set last Maxvalue
                End If
                ' for_Second
                Dim Qun_Interval As Double
                Qun_Interval = 0
                Qun_Interval = (gReMaxVal1 - gReMinVal1) / 4
                Sec_Q1_Value = gReMinVal1 + Qun_Interval
                Sec_Q2_Value = Sec_Q1_Value + Qun_Interval
                Sec_Q3_Value = Sec_Q2_Value + Qun_Interval
                Sec_Q4_Value = Sec_Q3_Value + Qun_Interval
                If Sec_Q4_Value = gReMaxVal1 Then
                    'pass
                Else
                    Sec_Q4_Value = gReMaxVal1
                End If
            End If
        Catch ex As Exception

        End Try


        'for_Quadrant-1
        If Pub_Quadrant1 = "True" Then

            Dim Qry As String

            Qry = Nothing
            Ds = New DataSet
            Ds1 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Param As OleDbParameter() = Nothing
                Dim Cmd As OleDbCommand
                Dim DA As OleDbDataAdapter
                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If

                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If

                    End If
                End If
                Cmd = Nothing
                DA = Nothing
                Dim oleDbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                Else
                    If gREeCAATDemo = True Then
                        oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                        Else
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                        End If
                    End If
                End If

                oleDbConn.Open()
                Try
                    Dim cmdRE As New OleDb.OleDbCommand
                    cmdRE.Connection = oleDbConn
                    cmdRE.CommandText = Qry_Amt
                    Dim odr As OleDb.OleDbDataReader = cmdRE.ExecuteReader
                    Dim oleDB_Dset As New OleDb.OleDbDataAdapter(Qry_Amt, oleDbConn)
                    oleDB_Dset.Fill(Ds)
                    'for_Pattern
                    Try
                        oleDB_Dset.Fill(Ds1)
                    Catch ex As Exception

                    End Try
                    cmdRE.Cancel()
                Finally
                    oleDbConn.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds1.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds1.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            DataGridView1.DataSource = Ds.Tables(0)
            If DataGridView1.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-1")
            End If
            Try
                Q1_DT = Ds.Tables(0)
                Q1_cDs.Tables.Add(Q1_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant1 = "And " & gReSecFld & " < " & gReMinVal & ""
            TabControl1.TabPages.Item(0).Text = "Quadrant-1"
            TabControl1.TabPages.Item(1).Text = "Quadrant-2"
            TabControl1.TabPages.Item(2).Text = "Quadrant-3"
            TabControl1.TabPages.Item(3).Text = "Quadrant-4"
        End If
        'for_Quadrant-2_2
        If Pub_Quadrant2 = "True" Then

            Dim Qry As String

            Qry = Nothing
            Ds = New DataSet
            Ds2 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Param As OleDbParameter() = Nothing
                Dim Cmd As OleDbCommand
                Dim DA As OleDbDataAdapter
                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If
                    End If
                End If
                Cmd = Nothing
                DA = Nothing
                Dim oleDbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                Else
                    If gREeCAATDemo = True Then
                        oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                        Else
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                        End If
                    End If
                End If

                oleDbConn.Open()
                Try
                    Dim cmdRE As New OleDb.OleDbCommand
                    cmdRE.Connection = oleDbConn
                    cmdRE.CommandText = Qry_Amt
                    Dim odr As OleDb.OleDbDataReader = cmdRE.ExecuteReader
                    Dim oleDB_Dset As New OleDb.OleDbDataAdapter(Qry_Amt, oleDbConn)
                    oleDB_Dset.Fill(Ds)
                    'for_Pattern
                    Try
                        oleDB_Dset.Fill(Ds2)
                    Catch ex As Exception

                    End Try
                    cmdRE.Cancel()
                Finally
                    oleDbConn.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds2.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds2.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            DataGridView2.DataSource = Ds.Tables(0)
            If DataGridView2.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-2")
            End If
            Try
                Q2_DT = Ds.Tables(0)
                Q2_cDs.Tables.Add(Q2_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant2 = "And " & gReSecFld & " < " & gReMinVal & ""
        End If
        'for_Quadrant-3
        If Pub_Quadrant3 = "True" Then

            Dim Qry As String

            Qry = Nothing
            Ds = New DataSet
            Ds3 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Param As OleDbParameter() = Nothing
                Dim Cmd As OleDbCommand
                Dim DA As OleDbDataAdapter
                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If

                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If

                    End If
                End If
                Cmd = Nothing
                DA = Nothing
                Dim oleDbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                Else
                    If gREeCAATDemo = True Then
                        oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                        Else
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                        End If
                    End If
                End If

                oleDbConn.Open()
                Try
                    Dim cmdRE As New OleDb.OleDbCommand
                    cmdRE.Connection = oleDbConn
                    cmdRE.CommandText = Qry_Amt
                    Dim odr As OleDb.OleDbDataReader = cmdRE.ExecuteReader
                    Dim oleDB_Dset As New OleDb.OleDbDataAdapter(Qry_Amt, oleDbConn)

                    oleDB_Dset.Fill(Ds)
                    'for_Pattern
                    Try
                        oleDB_Dset.Fill(Ds3)
                    Catch ex As Exception

                    End Try
                    cmdRE.Cancel()
                Finally
                    oleDbConn.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds3.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds3.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            DataGridView3.DataSource = Ds.Tables(0)
            If DataGridView3.Rows.Count = 0 Then
            Else

                Cbo_LoadTab.Items.Add("Quadrant-3")
            End If
            Try
                Q3_DT = Ds.Tables(0)
                Q3_cDs.Tables.Add(Q3_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant3 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If
        'for_Quadrant-4
        If Pub_Quadrant4 = "True" Then

            Dim Qry As String

            Qry = Nothing
            Ds = New DataSet
            Ds4 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Param As OleDbParameter() = Nothing
                Dim Cmd As OleDbCommand
                Dim DA As OleDbDataAdapter
                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " "
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If

                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " "
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                    End If
                End If
                Cmd = Nothing
                DA = Nothing
                Dim oleDbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                Else
                    If gREeCAATDemo = True Then
                        oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                        Else
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                        End If
                    End If
                End If

                oleDbConn.Open()
                Try
                    Dim cmdRE As New OleDb.OleDbCommand
                    cmdRE.Connection = oleDbConn
                    cmdRE.CommandText = Qry_Amt
                    Dim odr As OleDb.OleDbDataReader = cmdRE.ExecuteReader
                    Dim oleDB_Dset As New OleDb.OleDbDataAdapter(Qry_Amt, oleDbConn)
                    oleDB_Dset.Fill(Ds)
                    'for_Pattern
                    Try
                        oleDB_Dset.Fill(Ds4)
                    Catch ex As Exception

                    End Try
                    cmdRE.Cancel()
                Finally
                    oleDbConn.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds4.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds4.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            DataGridView4.DataSource = Ds.Tables(0)
            If DataGridView4.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-4")
            End If
            Try
                Q4_DT = Ds.Tables(0)
                Q4_cDs.Tables.Add(Q4_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant4 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If
        'for_Quadrant-5
        If Pub_Quadrant5 = "True" Then

            Dim Qry As String

            Qry = Nothing
            Ds = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Param As OleDbParameter() = Nothing
                Dim Cmd As OleDbCommand
                Dim DA As OleDbDataAdapter
                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If

                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            'details
                            Qry_Amt = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & ",Round(" & gReSecFld & ",2)" & " As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld" & ",'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy     'details
                        ElseIf gCFPatternOptions = "Summary" Then
                            'summary
                            Qry_Amt = " SELECT " & "'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy _
                                & " Union All " _
                                & " SELECT " & "'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld" & ",Count(" & gReSecFld & ") As Count_SecFld" & ",Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld" & ",Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                    End If
                End If
                Cmd = Nothing
                DA = Nothing
                Dim oleDbConn As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                Else
                    If gREeCAATDemo = True Then
                        oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
                        Else
                            oleDbConn = New OleDb.OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
                        End If
                    End If
                End If

                oleDbConn.Open()
                Try
                    Dim cmdRE As New OleDb.OleDbCommand
                    cmdRE.Connection = oleDbConn
                    cmdRE.CommandText = Qry_Amt
                    Dim odr As OleDb.OleDbDataReader = cmdRE.ExecuteReader
                    Dim oleDB_Dset As New OleDb.OleDbDataAdapter(Qry_Amt, oleDbConn)
                    oleDB_Dset.Fill(Ds)
                    cmdRE.Cancel()
                Finally
                    oleDbConn.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" Then
                    If Pattern_Result_Sort = "Count" Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            DataGridView5.DataSource = Ds.Tables(0)
            If DataGridView5.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-All")
            End If
            Try
                QA_DT = Ds.Tables(0)
                QA_cDs.Tables.Add(QA_DT.Copy)
            Catch ex As Exception

            End Try

        End If
        UpDateMyStatus()
        NumericSettings(2, False)
        If QuadrantStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")

        End If
        Cbo_LoadTab.SelectedIndex = 0
        Try
            For Each column_pri As Object In DataGridView1.Columns
                Dim objType As String = CType(column_pri, DataGridViewColumn).ValueType.FullName
                If objType = "S" Or objType = "System.String" _
                    Or objType = "System.Boolean" Or objType = "System.Byte" _
                    Or objType = "System.Char" Then
                    column_pri.tag = "S"
                    column_pri.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf objType = "N" Or objType = "c" _
                   Or objType = "System.Decimal" _
                   Or objType = "System.Double" Or objType = "System.Int16" _
                   Or objType = "System.Int32" Or objType = "System.Int64" _
                   Or objType = "System.SByte" Or objType = "System.Single" _
                    Or objType = "System.UInt16" Or objType = "System.UInt32" _
                      Or objType = "System.UInt64" Then
                    column_pri.tag = "c"
                    column_pri.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ElseIf objType = "D" Or objType = "System.DateTime" _
                  Or objType = "System.TimeSpan" Then
                    column_pri.tag = "D"
                    column_pri.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column_sec As Object In DataGridView2.Columns
                Dim objType As String = CType(column_sec, DataGridViewColumn).ValueType.FullName
                If objType = "S" Or objType = "System.String" _
                    Or objType = "System.Boolean" Or objType = "System.Byte" _
                    Or objType = "System.Char" Then
                    column_sec.tag = "S"
                    column_sec.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf objType = "N" Or objType = "c" _
                   Or objType = "System.Decimal" _
                   Or objType = "System.Double" Or objType = "System.Int16" _
                   Or objType = "System.Int32" Or objType = "System.Int64" _
                   Or objType = "System.SByte" Or objType = "System.Single" _
                    Or objType = "System.UInt16" Or objType = "System.UInt32" _
                      Or objType = "System.UInt64" Then
                    column_sec.tag = "c"
                    column_sec.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ElseIf objType = "D" Or objType = "System.DateTime" _
                  Or objType = "System.TimeSpan" Then
                    column_sec.tag = "D"
                    column_sec.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column_trd As Object In DataGridView3.Columns
                Dim objType As String = CType(column_trd, DataGridViewColumn).ValueType.FullName
                If objType = "S" Or objType = "System.String" _
                    Or objType = "System.Boolean" Or objType = "System.Byte" _
                    Or objType = "System.Char" Then
                    column_trd.tag = "S"
                    column_trd.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf objType = "N" Or objType = "c" _
                   Or objType = "System.Decimal" _
                   Or objType = "System.Double" Or objType = "System.Int16" _
                   Or objType = "System.Int32" Or objType = "System.Int64" _
                   Or objType = "System.SByte" Or objType = "System.Single" _
                    Or objType = "System.UInt16" Or objType = "System.UInt32" _
                      Or objType = "System.UInt64" Then
                    column_trd.tag = "c"
                    column_trd.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ElseIf objType = "D" Or objType = "System.DateTime" _
                  Or objType = "System.TimeSpan" Then
                    column_trd.tag = "D"
                    column_trd.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column_fur As Object In DataGridView4.Columns
                Dim objType As String = CType(column_fur, DataGridViewColumn).ValueType.FullName
                If objType = "S" Or objType = "System.String" _
                    Or objType = "System.Boolean" Or objType = "System.Byte" _
                    Or objType = "System.Char" Then
                    column_fur.tag = "S"
                    column_fur.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf objType = "N" Or objType = "c" _
                   Or objType = "System.Decimal" _
                   Or objType = "System.Double" Or objType = "System.Int16" _
                   Or objType = "System.Int32" Or objType = "System.Int64" _
                   Or objType = "System.SByte" Or objType = "System.Single" _
                    Or objType = "System.UInt16" Or objType = "System.UInt32" _
                      Or objType = "System.UInt64" Then
                    column_fur.tag = "c"
                    column_fur.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ElseIf objType = "D" Or objType = "System.DateTime" _
                  Or objType = "System.TimeSpan" Then
                    column_fur.tag = "D"
                    column_fur.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If

            Next
            For Each column_qa As Object In DataGridView5.Columns
                Dim objType As String = CType(column_qa, DataGridViewColumn).ValueType.FullName
                If objType = "S" Or objType = "System.String" _
                    Or objType = "System.Boolean" Or objType = "System.Byte" _
                    Or objType = "System.Char" Then
                    column_qa.tag = "S"
                    column_qa.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf objType = "N" Or objType = "c" _
                   Or objType = "System.Decimal" _
                   Or objType = "System.Double" Or objType = "System.Int16" _
                   Or objType = "System.Int32" Or objType = "System.Int64" _
                   Or objType = "System.SByte" Or objType = "System.Single" _
                    Or objType = "System.UInt16" Or objType = "System.UInt32" _
                      Or objType = "System.UInt64" Then
                    column_qa.tag = "c"
                    column_qa.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ElseIf objType = "D" Or objType = "System.DateTime" _
                  Or objType = "System.TimeSpan" Then
                    column_qa.tag = "D"
                    column_qa.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
            ElseIf DisplayType = "Details" Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
                DataGridView2.Cursor = Cursors.Hand
                DataGridView3.Cursor = Cursors.Hand
                DataGridView4.Cursor = Cursors.Hand
                DataGridView5.Cursor = Cursors.Hand
            End If
            Me.BringToFront()
        Catch ex As Exception

        End Try
        If QuadrantStatistics = "False" Then
            TabControl1.TabPages.RemoveAt(5)
        End If
        If Pub_Quadrant5 = "False" Then
            TabControl1.TabPages.RemoveAt(4)
        End If
        If Pub_Quadrant4 = "False" Then
            TabControl1.TabPages.RemoveAt(3)
        End If
        If Pub_Quadrant3 = "False" Then
            TabControl1.TabPages.RemoveAt(2)
        End If
        If Pub_Quadrant2 = "False" Then
            TabControl1.TabPages.RemoveAt(1)
        End If
        If Pub_Quadrant1 = "False" Then
            TabControl1.TabPages.RemoveAt(0)
        End If
        Try
        Catch ex As Exception

        End Try
    End Sub
End Class
