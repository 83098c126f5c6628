Option Compare Text

Partial Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Sub Load_Result()
        If gReGroupBy = "True" Then
            Sampling_Status = True
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        Dim Pub_ActualCondADODB As String = Nothing
        Dim Gng_AcualCond_ADoDB As String = Nothing
        Try
            For Pub_i As Integer = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(Pub_i).ToString = gReIncrVal Or gRESelFld_ToDis(Pub_i).ToString = gReFirstFld Or gRESelFld_ToDis(Pub_i).ToString = gReSecFld Then
                Else
                    Gng_AcualCond_ADoDB = Gng_AcualCond_ADoDB & "[" & gRESelFld_ToDis(Pub_i).ToString & "],"
                End If
            Next
            Gng_AcualCond_ADoDB = Gng_AcualCond_ADoDB.TrimEnd(",")
        Catch ex As Exception

        End Try

        Try
            Dim D1_Q1 As Double = 0
            D1_Q1 = (gReMaxVal - gReMinVal) / 4
            Pri_Q1_Value = gReMinVal + D1_Q1
            Pri_Q2_Value = Pri_Q1_Value + D1_Q1
            Pri_Q3_Value = Pri_Q2_Value + D1_Q1
            Pri_Q4_Value = Pri_Q3_Value + D1_Q1
            If Pri_Q4_Value <= gReMaxVal Then Pri_Q4_Value = gReMaxVal + 1

            gReMaxVal1 = ALgReRngFrom
            gReMinVal1 = ALgReRngTo
            Dim S1_Q1 As Double = 0
            S1_Q1 = (gReMaxVal1 - gReMinVal1) / 4
            Sec_Q1_Value = gReMinVal1 + S1_Q1
            Sec_Q2_Value = Sec_Q1_Value + S1_Q1
            Sec_Q3_Value = Sec_Q2_Value + S1_Q1
            Sec_Q4_Value = Sec_Q3_Value + S1_Q1
            If Sec_Q4_Value <= gReMaxVal1 Then Sec_Q4_Value = gReMaxVal1 + 1
        Catch ex As Exception

        End Try

        If ALgLowerBound.Contains("Pub_QuadrantT1") Then
            Dim Pub_ActualCond As String = Nothing
            Dim Pub_ColumnNames As OleDb.OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                Pub_ActualCondADODB = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " &
                                           " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.2'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " &
                                           " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.3'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " &
                                           " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " "
            ElseIf gCFPatternOptions = "Summary" Then
                Pub_ActualCondADODB = " SELECT 'Q 1.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " &
                                           " SELECT 'Q 1.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " &
                                           " SELECT 'Q 1.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " & " SELECT 'Q 1.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " "
            End If

            Dim Pub_ActualCondADODB1 As OleDb.OleDbCommand = Nothing
            Dim dataAdapter As OleDb.OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds1 = New DataSet
            Dim connection As OleDb.OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            Else
                If gREeCAATDemo Then
                    connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    End If
                End If
            End If
            connection.Open()
            Try
                Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = Pub_ActualCondADODB
                Dim reader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
                reader1.Close()
                dataAdapter = New OleDb.OleDbDataAdapter(Pub_ActualCondADODB, connection)
                dataAdapter.Fill(Ds)

                Try
                    dataAdapter.Fill(Ds1)
                Catch ex As Exception
                End Try

                Try
                    If Pattern_Result = "Ascending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            Ds1.Tables(0).DefaultView.Sort = "Count_PS Asc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        End If
                    ElseIf Pattern_Result = "Descending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            Ds1.Tables(0).DefaultView.Sort = "Count_PS Desc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        End If
                    End If
                Catch ex As Exception
                End Try

                DataGridView1.DataSource = Ds.Tables(0)

                command1.Cancel()
            Finally
                connection.Close()
            End Try
            Cond_Quadrant1 = "And " & gReSecFld & " < " & gReMinVal & ""
            TabControl1.TabPages(0).Text = "Quadrant-1"
            TabControl1.TabPages(1).Text = "Quadrant-2"
            TabControl1.TabPages(2).Text = "Quadrant-3"
            TabControl1.TabPages(3).Text = "Quadrant-4"
        End If

        If ALgLowerBound.Contains("Pub_QuadrantT2") Then
            Dim Pub_ActualCond As String = Nothing
            Dim Pub_ColumnNames As OleDb.OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                Pub_ActualCondADODB = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.2'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.3'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" & " Union All " &
                                        " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Pub_ActualCondADODB = " SELECT 'Q 2.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                        "   Union All " & " SELECT 'Q 2.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                        "   Union All " & " SELECT 'Q 2.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                        "   Union All " & " SELECT 'Q 2.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If

            Dim Pub_ActualCondADODB1 As OleDb.OleDbCommand = Nothing
            Dim dataAdapter As OleDb.OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds2 = New DataSet
            Dim connection As OleDb.OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            Else
                If gREeCAATDemo Then
                    connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    End If
                End If
            End If
            connection.Open()
            Try
                Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = Pub_ActualCondADODB
                Dim reader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
                reader1.Close()
                dataAdapter = New OleDb.OleDbDataAdapter(Pub_ActualCondADODB, connection)
                dataAdapter.Fill(Ds)

                Try
                    dataAdapter.Fill(Ds2)
                Catch ex As Exception
                End Try
                Try
                    If Pattern_Result = "Ascending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            Ds2.Tables(0).DefaultView.Sort = "Count_PS Asc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        End If
                    ElseIf Pattern_Result = "Descending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            Ds2.Tables(0).DefaultView.Sort = "Count_PS Desc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        End If
                    End If
                Catch ex As Exception
                End Try
                DataGridView2.DataSource = Ds.Tables(0)

                command1.Cancel()
            Finally
                connection.Close()
            End Try
            Cond_Quadrant2 = "And " & gReSecFld & " < " & gReMinVal & ""
        End If

        If ALgLowerBound.Contains("Pub_QuadrantT3") Then
            Dim Pub_ActualCond As String = Nothing
            Dim Pub_ColumnNames As OleDb.OleDbParameter() = Nothing

            If gCFPatternOptions = "Details" Then
                Pub_ActualCondADODB = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.2'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.3'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Pub_ActualCondADODB = " SELECT 'Q 3.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" & "  " & " Union All " & " SELECT 'Q 3.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" & "  " & " Union All " & " SELECT 'Q 3.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" & "  " & " Union All " & " SELECT 'Q 3.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If

            Dim Pub_ActualCondADODB1 As OleDb.OleDbCommand = Nothing
            Dim dataAdapter As OleDb.OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds3 = New DataSet
            Dim connection As OleDb.OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            Else
                If gREeCAATDemo Then
                    connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    End If
                End If
            End If
            connection.Open()
            Try
                Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = Pub_ActualCondADODB
                Dim reader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
                reader1.Close()
                dataAdapter = New OleDb.OleDbDataAdapter(Pub_ActualCondADODB, connection)
                dataAdapter.Fill(Ds)
                Try
                    dataAdapter.Fill(Ds3)
                Catch ex As Exception
                End Try
                Try
                    If Pattern_Result = "Ascending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            Ds3.Tables(0).DefaultView.Sort = "Count_PS Asc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        End If
                    ElseIf Pattern_Result = "Descending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            Ds3.Tables(0).DefaultView.Sort = "Count_PS Desc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        End If
                    End If
                Catch ex As Exception
                End Try
                DataGridView3.DataSource = Ds.Tables(0)

                command1.Cancel()
            Finally
                connection.Close()
            End Try
            Cond_Quadrant3 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If

        If ALgLowerBound.Contains("Pub_QuadrantT4") Then
            Dim Pub_ActualCond As String = Nothing
            Dim Pub_ColumnNames As OleDb.OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                Pub_ActualCondADODB = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.2'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.3'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "" & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Pub_ActualCondADODB = " SELECT 'Q 4.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "" & "   Union All " & " SELECT 'Q 4.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "" & "   Union All " & " SELECT 'Q 4.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "" & "   Union All " & " SELECT 'Q 4.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  "
            End If

            Dim Pub_ActualCondADODB1 As OleDb.OleDbCommand = Nothing
            Dim dataAdapter As OleDb.OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds4 = New DataSet
            Dim connection As OleDb.OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            Else
                If gREeCAATDemo Then
                    connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    End If
                End If
            End If
            connection.Open()
            Try
                Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = Pub_ActualCondADODB
                Dim reader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
                reader1.Close()
                dataAdapter = New OleDb.OleDbDataAdapter(Pub_ActualCondADODB, connection)
                dataAdapter.Fill(Ds)
                Try
                    dataAdapter.Fill(Ds4)
                Catch ex As Exception
                End Try

                Try
                    If Pattern_Result = "Ascending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            Ds4.Tables(0).DefaultView.Sort = "Count_PS Asc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        End If
                    ElseIf Pattern_Result = "Descending" Then
                        If Pattern_Result_Sort = "Count" Then
                            Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            Ds4.Tables(0).DefaultView.Sort = "Count_PS Desc"
                        ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                            Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        End If
                    End If
                Catch ex As Exception
                End Try
                DataGridView4.DataSource = Ds.Tables(0)

                command1.Cancel()
            Finally
                connection.Close()
            End Try
            Cond_Quadrant4 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If

        If ALgLowerBound.Contains("Pub_QuadrantT5") Then
            Dim Pub_ActualCond As String = Nothing
            Dim Pub_ColumnNames As OleDb.OleDbParameter() = Nothing

            If gCFPatternOptions = "Details" Then
                Pub_ActualCondADODB = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "" &
                                         " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4'" & " As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & ""
            ElseIf gCFPatternOptions = "Summary" Then
                Pub_ActualCondADODB = " SELECT 'Q 1.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 1.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 1.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 1.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 2.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 2.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 2.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 2.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 3.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 3.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 3.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 3.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 4.1'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 4.2'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 4.3'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "" &
                                         "   Union All " & " SELECT 'Q 4.4'" & " As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If

            Dim Pub_ActualCondADODB1 As OleDb.OleDbCommand = Nothing
            Dim dataAdapter As OleDb.OleDbDataAdapter = Nothing
            Ds = New DataSet
            Dim connection As OleDb.OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            Else
                If gREeCAATDemo Then
                    connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    End If
                End If
            End If
            connection.Open()
            Try
                Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = Pub_ActualCondADODB
                Dim reader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
                reader1.Close()
                dataAdapter = New OleDb.OleDbDataAdapter(Pub_ActualCondADODB, connection)
                dataAdapter.Fill(Ds)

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

                DataGridView5.DataSource = Ds.Tables(0)

                command1.Cancel()
            Finally
                connection.Close()
            End Try
        End If

        UpDateMyStatus()
        NumericSettings(2, False)

        Try
            For Each col As Object In DataGridView1.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String",
                         "System.Boolean",
                         "System.Byte",
                         "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal",
                         "System.Double",
                         "System.Int16", "System.Int32",
                         "System.Int64", "System.SByte",
                         "System.Single", "System.UInt16",
                         "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime",
                        "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each col As Object In DataGridView2.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String",
                         "System.Boolean",
                         "System.Byte",
                         "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal",
                         "System.Double",
                         "System.Int16", "System.Int32",
                         "System.Int64", "System.SByte",
                         "System.Single", "System.UInt16",
                         "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime",
                        "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each col As Object In DataGridView3.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String",
                         "System.Boolean",
                         "System.Byte",
                         "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal",
                         "System.Double",
                         "System.Int16", "System.Int32",
                         "System.Int64", "System.SByte",
                         "System.Single", "System.UInt16",
                         "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime",
                        "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each col As Object In DataGridView4.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String",
                         "System.Boolean",
                         "System.Byte",
                         "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal",
                         "System.Double",
                         "System.Int16", "System.Int32",
                         "System.Int64", "System.SByte",
                         "System.Single", "System.UInt16",
                         "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime",
                        "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each col As Object In DataGridView5.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String",
                         "System.Boolean",
                         "System.Byte",
                         "System.Char"
                        col.tag = "S"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal",
                         "System.Double",
                         "System.Int16", "System.Int32",
                         "System.Int64", "System.SByte",
                         "System.Single", "System.UInt16",
                         "System.UInt32", "System.UInt64"
                        col.tag = "c"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime",
                        "System.TimeSpan"
                        col.tag = "D"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            GlobalVariable1.EndProgressBar()
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
            Else
                If DisplayType = "Details" Then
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
            End If
            Me.BringToFront()
        Catch ex As Exception
        End Try
        If AlgUpperBound.Contains("Pub_QuadrantF5") Then
            TabControl1.TabPages.RemoveAt(4)
        End If
        If AlgUpperBound.Contains("Pub_QuadrantF4") Then
            TabControl1.TabPages.RemoveAt(3)
        End If
        If AlgUpperBound.Contains("Pub_QuadrantF3") Then
            TabControl1.TabPages.RemoveAt(2)
        End If
        If AlgUpperBound.Contains("Pub_QuadrantF2") Then
            TabControl1.TabPages.RemoveAt(1)
        End If
        If AlgUpperBound.Contains("Pub_QuadrantF1") Then
            TabControl1.TabPages.RemoveAt(0)
        End If

        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
