Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

#Region "Form Load Event"
    Public Sub Load_Event_Code()
        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try

        'Check Sampling status
        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If
        Dim SQLQuery As String = Nothing
        Dim Loc_gRESelFld_ToDis As String = Nothing ' for incremental and error condition loading issue


        Try
            ' Loading Procedure
            For Sel_Loc As Integer = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(Sel_Loc).ToString = gReIncrVal Or gRESelFld_ToDis(Sel_Loc).ToString = gReFirstFld Or gRESelFld_ToDis(Sel_Loc).ToString = gReSecFld Then
                Else
                    Loc_gRESelFld_ToDis = Loc_gRESelFld_ToDis & "[" & gRESelFld_ToDis(Sel_Loc).ToString & "]" & ","
                End If
            Next

            Loc_gRESelFld_ToDis = Loc_gRESelFld_ToDis.TrimEnd(CType(",", Char))
        Catch ex As Exception

        End Try
        'Calculate Range for both fields.
        Try
            If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                Pri_MidRangeValue = ((Val(gReMaxVal) - Val(gReMinVal)) / 2)
                Pri_MidRangeValue = Pri_MidRangeValue + Val(gReMinVal)

                Sec_MidRangeValue = ((Val(gReMaxVal1) - Val(gReMinVal1)) / 2)
                Sec_MidRangeValue = Sec_MidRangeValue + Val(gReMinVal1)
            ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                Dim gQ1Val As Double = 0
                gQ1Val = (gReMaxVal - gReMinVal) / 4
                Pri_Q1_Value = gReMinVal + gQ1Val
                Pri_Q2_Value = Pri_Q1_Value + gQ1Val
                Pri_Q3_Value = Pri_Q2_Value + gQ1Val
                Pri_Q4_Value = Pri_Q3_Value + gQ1Val

                If Pri_Q4_Value = gReMaxVal Then
                Else
                    Pri_Q4_Value = gReMaxVal
                End If

                Dim gQ1Val1 As Double = 0

                gQ1Val1 = (gReMaxVal1 - gReMinVal1) / 4
                Sec_Q1_Value = gReMinVal1 + gQ1Val1
                Sec_Q2_Value = Sec_Q1_Value + gQ1Val1
                Sec_Q3_Value = Sec_Q2_Value + gQ1Val1
                Sec_Q4_Value = Sec_Q3_Value + gQ1Val1
                If Sec_Q4_Value = gReMaxVal1 Then
                Else
                    Sec_Q4_Value = gReMaxVal1
                End If
            End If

        Catch ex As Exception

        End Try

        If Pub_Quadrant1 = "True" Then ' Q1

            'Clear Q1 Condition
            Dim ConIsExists As String
            ConIsExists = Nothing

            'Create Dataset for Q1 Condition
            Ds = New DataSet()
            Ds1 = New DataSet()

            ' Checking Server Connect Active
            If svr_sCAAT_Active = False Then
                Dim SqlCon_Param As OleDbParameter() = Nothing

                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then

                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If

                End If

                ' parameters are used for Authentication check of relationship builder and join sheets.
                Dim sqlCmd As OleDbCommand = Nothing
                Dim sqlAdpt As OleDbDataAdapter = Nothing
                Dim connection As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                connection.Open()
                Try
                    Dim cmd As New OleDbCommand
                    cmd.Connection = connection
                    cmd.CommandText = SQLQuery
                    Dim rdr As OleDbDataReader
                    rdr = cmd.ExecuteReader
                    Dim adp As New OleDbDataAdapter(SQLQuery, connection)
                    adp.Fill(Ds)

                    'creating dataset table for sampling below line added
                    Try
                        adp.Fill(Ds1)
                    Catch ex As Exception
                    End Try
                    cmd.Cancel()
                Finally
                    connection.Close()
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

            'Change the tab page name as Quadrant 
            TabControl1.TabPages.Item(0).Text = "Quadrant-1"
            TabControl1.TabPages.Item(1).Text = "Quadrant-2"
            TabControl1.TabPages.Item(2).Text = "Quadrant-3"
            TabControl1.TabPages.Item(3).Text = "Quadrant-4"
        End If

        If Pub_Quadrant2 = "True" Then

            'Clear Q2 Condition
            Dim ConIsExists1 As String
            ConIsExists1 = Nothing

            'Create Dataset for Q2 Condiiton
            Ds = New DataSet()
            Ds2 = New DataSet()
            ' Checking Server Connect Active
            If svr_sCAAT_Active = False Then
                Dim SqlCon_Param1 As OleDbParameter() = Nothing

                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-2' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then

                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If


                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-2' As Type,Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-2' As Type, " & gReIncrVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                End If
                ' parameters are used for Authentication check of relationship builder and join sheets.
                Dim sqlCmd1 As OleDbCommand = Nothing
                Dim sqlAdpt1 As OleDbDataAdapter = Nothing
                Dim connection1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    connection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        connection1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            connection1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            connection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                connection1.Open()
                Try
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = connection1
                    cmd1.CommandText = SQLQuery
                    Dim rdr1 As OleDbDataReader

                    rdr1 = cmd1.ExecuteReader
                    Dim adp1 As New OleDbDataAdapter(SQLQuery, connection1)
                    adp1.Fill(Ds)

                    'creating dataset table for sampling below line added
                    Try
                        adp1.Fill(Ds2)
                    Catch ex As Exception
                    End Try
                    cmd1.Cancel()
                Finally
                    connection1.Close()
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

        If Pub_Quadrant3 = "True" Then

            'Clear Q3 Condition
            Dim ConIsExists2 As String
            ConIsExists2 = Nothing

            'Create Dataset for Q3 Condition
            Ds = New DataSet()
            Ds3 = New DataSet()
            ' Checking Server Connect Active
            If svr_sCAAT_Active = False Then
                Dim SqlCon_Param2 As OleDbParameter() = Nothing

                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then

                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                End If
                ' parameters are used for Authentication check of relationship builder and join sheets.
                Dim sqlCmd2 As OleDbCommand = Nothing
                Dim sqlAdpt2 As OleDbDataAdapter = Nothing
                Dim connection2 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    connection2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        connection2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            connection2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            connection2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                connection2.Open()
                Try
                    Dim cmd2 As New OleDbCommand
                    cmd2.Connection = connection2
                    cmd2.CommandText = SQLQuery
                    Dim rdr2 As OleDbDataReader

                    rdr2 = cmd2.ExecuteReader
                    Dim adp2 As New OleDbDataAdapter(SQLQuery, connection2)
                    adp2.Fill(Ds)

                    'creating dataset table for sampling below line added
                    Try
                        adp2.Fill(Ds3)
                    Catch ex As Exception
                    End Try
                    cmd2.Cancel()
                Finally
                    connection2.Close()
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

        If Pub_Quadrant4 = "True" Then

            'Clear Q4 Condition
            Dim ConIsExists3 As String
            ConIsExists3 = Nothing

            'Create Dataset for Q4 Condition
            Ds = New DataSet()
            Ds4 = New DataSet()
            ' Checking Server Connect Active
            If svr_sCAAT_Active = False Then
                Dim SqlCon_Param3 As OleDbParameter() = Nothing

                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then

                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If


                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "  "
                        End If
                    End If
                End If
                ' parameters are used for Authentication check of relationship builder and join sheets.
                Dim sqlCmd3 As OleDbCommand = Nothing
                Dim sqlAdpt3 As OleDbDataAdapter = Nothing
                Dim connection3 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    connection3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        connection3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            connection3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            connection3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                connection3.Open()
                Try
                    Dim cmd3 As New OleDbCommand
                    cmd3.Connection = connection3
                    cmd3.CommandText = SQLQuery
                    Dim rdr3 As OleDbDataReader

                    rdr3 = cmd3.ExecuteReader
                    Dim adp3 As New OleDbDataAdapter(SQLQuery, connection3)


                    adp3.Fill(Ds)

                    'creating dataset table for sampling below line added
                    Try
                        adp3.Fill(Ds4)
                    Catch ex As Exception
                    End Try
                    cmd3.Cancel()
                Finally
                    connection3.Close()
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

        If Pub_Quadrant5 = "True" Then 'Q-5

            'Clear Q5 Condition
            Dim ConIsExists4 As String
            ConIsExists4 = Nothing

            Ds = New DataSet()
            ' Checking Server Connect Active
            If svr_sCAAT_Active = False Then
                Dim SqlCon_Param4 As OleDbParameter() = Nothing

                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then

                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-2' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-2' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ") And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & ""
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " Union All  SELECT " & gReIncrVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type FROM [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing Then
                            SQLQuery = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-2' As Type,Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & " Union All  SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum (" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum (" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            SQLQuery = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-2' As Type, " & gReIncrVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-3' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReIncrVal & " Union All  SELECT 'Quadrants-4' As Type, " & gReIncrVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld  FROM  [" & tabname & "] Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  GROUP BY " & gReIncrVal & "  "

                        End If
                    End If
                End If
                ' parameters are used for Authentication check of relationship builder and join sheets.
                Dim sqlCmd4 As OleDbCommand = Nothing
                Dim sqlAdpt4 As OleDbDataAdapter = Nothing
                Dim connection4 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    connection4 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        connection4 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            connection4 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            connection4 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                connection4.Open()
                Try
                    Dim cmd4 As New OleDbCommand
                    cmd4.Connection = connection4
                    cmd4.CommandText = SQLQuery
                    Dim rdr4 As OleDbDataReader

                    rdr4 = cmd4.ExecuteReader
                    Dim adp4 As New OleDbDataAdapter(SQLQuery, connection4)
                    adp4.Fill(Ds)

                    cmd4.Cancel()
                Finally
                    connection4.Close()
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
            'added for right/left alignment
            For Each dc As Object In DataGridView1.Columns
                Select Case CType(dc, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dc.tag = "S"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dc.tag = "c"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        dc.tag = "D"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each dc As Object In DataGridView2.Columns
                Select Case CType(dc, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dc.tag = "S"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dc.tag = "c"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        dc.tag = "D"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each dc As Object In DataGridView3.Columns
                Select Case CType(dc, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dc.tag = "S"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dc.tag = "c"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        dc.tag = "D"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each dc As Object In DataGridView4.Columns
                Select Case CType(dc, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dc.tag = "S"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dc.tag = "c"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        dc.tag = "D"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            For Each dc As Object In DataGridView5.Columns
                Select Case CType(dc, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        dc.tag = "S"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        dc.tag = "c"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        dc.tag = "D"
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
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

    End Sub
#End Region

End Class
