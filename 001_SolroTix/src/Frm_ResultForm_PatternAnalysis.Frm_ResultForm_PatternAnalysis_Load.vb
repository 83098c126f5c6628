Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Public Sub Frm_ResultForm_PatternAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception
        End Try

        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If



        Dim qry As String = Nothing                             'Atq_020 
        Dim final_query_groupby As String = Nothing
        Dim temp_total_qry As String = Nothing                  'tmp_004

        Try
            For aa = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(aa).ToString = gReIncrVal Or gRESelFld_ToDis(aa).ToString = gReFirstFld Or gRESelFld_ToDis(aa).ToString = gReSecFld Then
                Else
                    final_query_groupby = final_query_groupby & "[" & gRESelFld_ToDis(aa).ToString & "]" & ","
                End If
            Next
            final_query_groupby = final_query_groupby.TrimEnd(",")
        Catch ex As Exception
        End Try

        'tmp_004 starts here
        Try
            If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then

                'For Primary Field
                Pri_MidRangeValue = ((Val(gReMaxVal) - Val(gReMinVal)) / 2)
                Pri_MidRangeValue = Pri_MidRangeValue + Val(gReMinVal)

                'For Secondary Field
                Sec_MidRangeValue = ((Val(gReMaxVal1) - Val(gReMinVal1)) / 2)
                Sec_MidRangeValue = Sec_MidRangeValue + Val(gReMinVal1)

            ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                Dim Pri_Range As Double = 0

                Pri_Range = ((gReMaxVal - gReMinVal) / 4)
                Pri_Q1_Value = gReMinVal + Pri_Range
                Pri_Q2_Value = Pri_Q1_Value + Pri_Range
                Pri_Q3_Value = Pri_Q2_Value + Pri_Range
                Pri_Q4_Value = Pri_Q3_Value + Pri_Range
                If Pri_Q4_Value = gReMaxVal Then
                Else
                    Pri_Q4_Value = gReMaxVal
                End If

                Dim Sec_Range As Double = 0

                Sec_Range = ((gReMaxVal1 - gReMinVal1) / 4)
                Sec_Q1_Value = gReMinVal1 + Sec_Range
                Sec_Q2_Value = Sec_Q1_Value + Sec_Range
                Sec_Q3_Value = Sec_Q2_Value + Sec_Range
                Sec_Q4_Value = Sec_Q3_Value + Sec_Range
                If Sec_Q4_Value = gReMaxVal1 Then
                Else
                    Sec_Q4_Value = gReMaxVal1
                End If
            End If
        Catch ex As Exception
        End Try
        'tmp_004 ends here


        'Start:ATQ_020******************************
        If Pub_Quadrant1 = "True" Then

            Dim temp_Date As String = Nothing
            Ds = New DataSet()
            Ds1 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim cmbParamMaster() As OleDbParameter = Nothing


                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If

                End If


                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim SQLAdp As OleDb.OleDbDataAdapter = Nothing
                Dim MyOleconn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                MyOleconn.Open()
                Try
                    Dim oCmdSelect As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    oCmdSelect.Connection = MyOleconn
                    oCmdSelect.CommandText = temp_total_qry
                    Dim oCmdExe1 As OleDb.OleDbDataReader = oCmdSelect.ExecuteReader
                    Dim adp1 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(temp_total_qry, MyOleconn)
                    adp1.Fill(Ds)
                    Try
                        adp1.Fill(Ds1)
                    Catch ex As Exception
                    End Try

                    oCmdSelect.Cancel()
                Finally
                    MyOleconn.Close()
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
                Q1_DT = Ds.Tables(0)                                    'tmp_004
                Q1_cDs.Tables.Add(Q1_DT.Copy)                           'tmp_004

            Catch ex As Exception
            End Try

            Cond_Quadrant1 = "And " & gReSecFld & " <= " & gReMinVal & ""
            TabControl1.TabPages(0).Text = "Quadrant-1"
            TabControl1.TabPages(1).Text = "Quadrant-2"
            TabControl1.TabPages(2).Text = "Quadrant-3"
            TabControl1.TabPages(3).Text = "Quadrant-4"
        End If
        'End:ATQ_020******************************


        'Start:ATQ_020*******************************************************************************************************************
        If Pub_Quadrant2 = "True" Then

            Dim temp_Date As String = Nothing
            Ds = New DataSet()
            Ds2 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim cmbParamMaster() As OleDbParameter = Nothing

                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If

                End If

                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim SQLAdp As OleDb.OleDbDataAdapter = Nothing
                Dim MyOleconn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                MyOleconn.Open()
                Try
                    Dim oCmdSelect As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    oCmdSelect.Connection = MyOleconn
                    oCmdSelect.CommandText = temp_total_qry
                    Dim oCmdExe1 As OleDb.OleDbDataReader = oCmdSelect.ExecuteReader
                    Dim adp1 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(temp_total_qry, MyOleconn)
                    adp1.Fill(Ds)
                    Try
                        adp1.Fill(Ds2)
                    Catch ex As Exception
                    End Try
                    oCmdSelect.Cancel()
                Finally
                    MyOleconn.Close()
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
                Q2_DT = Ds.Tables(0)                                   'tmp_004
                Q2_cDs.Tables.Add(Q2_DT.Copy)                          'tmp_004
            Catch ex As Exception
            End Try

            Cond_Quadrant2 = "And " & gReSecFld & " <= " & gReMinVal & ""
        End If
        'End:ATQ_020***************************************************************



        'Start:ATQ_020***************************************************************************
        If Pub_Quadrant3 = "True" Then

            Dim temp_Date As String = Nothing
            Ds = New DataSet()
            Ds3 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim cmbParamMaster() As OleDbParameter = Nothing

                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If
                End If
                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim SQLAdp As OleDb.OleDbDataAdapter = Nothing
                Dim MyOleconn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                MyOleconn.Open()
                Try
                    Dim oCmdSelect As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    oCmdSelect.Connection = MyOleconn
                    oCmdSelect.CommandText = temp_total_qry
                    Dim oCmdExe1 As OleDb.OleDbDataReader = oCmdSelect.ExecuteReader
                    Dim adp3 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(temp_total_qry, MyOleconn)
                    adp3.Fill(Ds)
                    Try
                        adp3.Fill(Ds3)
                    Catch ex As Exception
                    End Try
                    oCmdSelect.Cancel()
                Finally
                    MyOleconn.Close()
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
                Q3_DT = Ds.Tables(0)                                   'tmp_004
                Q3_cDs.Tables.Add(Q3_DT.Copy)                          'tmp_004
            Catch ex As Exception
            End Try

            Cond_Quadrant3 = "And " & gReSecFld & " >= " & gReMinVal & ""
        End If
        'End:ATQ_020********************************************************


        'Start:ATQ_020********************************************************
        If Pub_Quadrant4 = "True" Then

            Dim temp_Date As String = Nothing
            Ds = New DataSet()
            Ds4 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim cmbParamMaster() As OleDbParameter = Nothing

                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " "
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " "
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                    End If
                End If
                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim SQLAdp As OleDb.OleDbDataAdapter = Nothing
                Dim MyOleconn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                MyOleconn.Open()
                Try
                    Dim oCmdSelect As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    oCmdSelect.Connection = MyOleconn
                    oCmdSelect.CommandText = temp_total_qry
                    Dim oCmdExe1 As OleDb.OleDbDataReader = oCmdSelect.ExecuteReader
                    Dim adp4 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(temp_total_qry, MyOleconn)
                    adp4.Fill(Ds)
                    Try
                        adp4.Fill(Ds4)
                    Catch ex As Exception
                    End Try
                    oCmdSelect.Cancel()
                Finally
                    MyOleconn.Close()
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
                Q4_DT = Ds.Tables(0)                                    'tmp_004              
                Q4_cDs.Tables.Add(Q4_DT.Copy)
            Catch ex As Exception
            End Try

            Cond_Quadrant4 = "And " & gReSecFld & " >= " & gReMinVal & ""

        End If
        'End:ATQ_020*************************************************************************************************************


        'Start:ATQ_020*********************************************************************************************
        If Pub_Quadrant5 = "True" Then

            Dim temp_Date As String = Nothing
            Ds = New DataSet()

            If Svr_sCAAT_Active = False Then
                Dim cmbParamMaster() As OleDbParameter = Nothing

                If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " > " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        End If
                    End If
                ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
                    If gReGroupBy = Nothing Then
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & "  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & SelectFlds2GroupBy & ""
                        End If
                    Else
                        If gCFPatternOptions = "Details" Then
                            temp_total_qry = " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-1' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-2' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-3' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrant-4' As Type " & SelectFlds2Display & " FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ""
                        ElseIf gCFPatternOptions = "Summary" Then
                            temp_total_qry = " SELECT 'Quadrant-1' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-2' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-3' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " & " SELECT 'Quadrant-4' As Type, " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld " & SelectFlds2Display & " FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                    End If
                End If
                Dim oCmd As OleDb.OleDbCommand = Nothing
                Dim SQLAdp As OleDb.OleDbDataAdapter = Nothing
                Dim MyOleconn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            MyOleconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            MyOleconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                MyOleconn.Open()
                Try
                    Dim oCmdSelect As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    oCmdSelect.Connection = MyOleconn
                    oCmdSelect.CommandText = temp_total_qry
                    Dim oCmdExe1 As OleDb.OleDbDataReader = oCmdSelect.ExecuteReader
                    Dim adp5 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(temp_total_qry, MyOleconn)
                    adp5.Fill(Ds)
                    oCmdSelect.Cancel()
                Finally
                    MyOleconn.Close()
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
                QA_DT = Ds.Tables(0)           'tmp_004
                QA_cDs.Tables.Add(QA_DT.Copy)  'tmp_004
            Catch ex As Exception

            End Try
        End If
        'End:ATQ_020*********************************************************************************************


        UpDateMyStatus()
        NumericSettings(2, False)
        If QuadrantStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If
        Cbo_LoadTab.SelectedIndex = 0


        Try
            For Each col As Object In DataGridView1.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each col As Object In DataGridView2.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each col As Object In DataGridView3.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each col As Object In DataGridView4.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each col As Object In DataGridView5.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            EndProgressBar()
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


    ''' <summary>
    ''' Runs the result load (the quadrant queries that fill the grids and the quadrant data sets)
    ''' without showing the form, for the trend line of Frm_PatternAnalysis1.
    ''' </summary>
    Public Sub QuadrantAnalysis_TrendLine()
        Frm_ResultForm_PatternAnalysis_Load(Me, EventArgs.Empty)
    End Sub
End Class
