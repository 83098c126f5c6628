Option Compare Text
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''Load Operation
    Public Sub Load_Result()
        If gReGroupBy = "True" Then
            GlobalVariable1.Sampling_Status = True
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If
        Dim SQLstring As String = Nothing
        Dim SQLstring1, SelFldstr As String
        SelFldstr = Nothing
        SQLstring1 = Nothing
        Try
            For Fldcnt As Integer = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(Fldcnt).ToString = gReIncrVal Or gRESelFld_ToDis(Fldcnt).ToString = gReFirstFld Or gRESelFld_ToDis(Fldcnt).ToString = gReSecFld Then
                Else
                    SelFldstr += "[" & gRESelFld_ToDis(Fldcnt).ToString & "]" & ","
                End If
            Next
            SelFldstr = SelFldstr.TrimEnd(",")
        Catch ex As Exception

        End Try
        Try
            Dim Interval As Double = 0
            Interval = (gReMaxVal - gReMinVal) / 4
            Pri_Q1_Value = gReMinVal + Interval
            Pri_Q2_Value = Pri_Q1_Value + Interval
            Pri_Q3_Value = Pri_Q2_Value + Interval
            Pri_Q4_Value = Pri_Q3_Value + Interval
            If Pri_Q4_Value <= gReMaxVal Then Pri_Q4_Value = gReMaxVal + 1
            gReMaxVal1 = ALgReRngFrom
            gReMinVal1 = ALgReRngTo
            Dim Interval1 As Double = 0
            Interval1 = (gReMaxVal1 - gReMinVal1) / 4
            Sec_Q1_Value = gReMinVal1 + Interval1
            Sec_Q2_Value = Sec_Q1_Value + Interval1
            Sec_Q3_Value = Sec_Q2_Value + Interval1
            Sec_Q4_Value = Sec_Q3_Value + Interval1
            If Sec_Q4_Value <= gReMaxVal1 Then Sec_Q4_Value = gReMaxVal1 + 1
        Catch ex As Exception
        End Try
        If ALgLowerBound.Contains("Pub_QuadrantT1") Then
            Dim SQLstring3 As String = Nothing
            Dim cmd As OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                SQLstring = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.2' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.3' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " "
            ElseIf gCFPatternOptions = "Summary" Then
                SQLstring = " SELECT 'Q 1.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  Union All  SELECT 'Q 1.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  Union All  SELECT 'Q 1.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  Union All  SELECT 'Q 1.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " "
            End If
            Dim myCommand3 As OleDbCommand = Nothing
            Dim myAdapter3 As OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds1 = New DataSet
            Dim mycon As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo Then
                    mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            mycon.Open()
            Try
                Dim myCommand As New OleDbCommand()
                myCommand.Connection = mycon
                myCommand.CommandText = SQLstring
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                Dim Adp As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, mycon)
                Adp.Fill(Ds)
                Try
                    Adp.Fill(Ds1)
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
                myCommand.Cancel()
            Finally
                mycon.Close()
            End Try
            Cond_Quadrant1 = "And " & gReSecFld & " < " & gReMinVal & ""
            TabControl1.TabPages(0).Text = "Quadrant-1"
            TabControl1.TabPages(1).Text = "Quadrant-2"
            TabControl1.TabPages(2).Text = "Quadrant-3"
            TabControl1.TabPages(3).Text = "Quadrant-4"
        End If
        If ALgLowerBound.Contains("Pub_QuadrantT2") Then
            Dim SQLstring3 As String = Nothing
            Dim cmd As OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                SQLstring = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.2' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.3' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & ""
            ElseIf gCFPatternOptions = "Summary" Then
                SQLstring = " SELECT 'Q 2.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 2.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 2.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 2.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If
            Dim myCommand3 As OleDbCommand = Nothing
            Dim myAdapter3 As OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds2 = New DataSet
            Dim mycon As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo Then
                    mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            mycon.Open()
            Try
                Dim myCommand As New OleDbCommand()
                myCommand.Connection = mycon
                myCommand.CommandText = SQLstring
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                Dim Adp As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, mycon)
                Adp.Fill(Ds)
                Try
                    Adp.Fill(Ds2)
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
                myCommand.Cancel()
            Finally
                mycon.Close()
            End Try
            Cond_Quadrant2 = "And " & gReSecFld & " < " & gReMinVal & ""
        End If
        If ALgLowerBound.Contains("Pub_QuadrantT3") Then
            Dim SQLstring3 As String = Nothing
            Dim cmd As OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                SQLstring = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.2' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.3' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & ""
            ElseIf gCFPatternOptions = "Summary" Then
                SQLstring = " SELECT 'Q 3.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 3.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 3.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 3.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If
            Dim myCommand3 As OleDbCommand = Nothing
            Dim myAdapter3 As OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds3 = New DataSet
            Dim mycon As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo Then
                    mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            mycon.Open()
            Try
                Dim myCommand As New OleDbCommand()
                myCommand.Connection = mycon
                myCommand.CommandText = SQLstring
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                Dim Adp As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, mycon)
                Adp.Fill(Ds)
                Try
                    Adp.Fill(Ds3)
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
                myCommand.Cancel()
            Finally
                mycon.Close()
            End Try
            Cond_Quadrant3 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If
        If ALgLowerBound.Contains("Pub_QuadrantT4") Then
            Dim SQLstring3 As String = Nothing
            Dim cmd As OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                SQLstring = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.2' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.3' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & ""
            ElseIf gCFPatternOptions = "Summary" Then
                SQLstring = " SELECT 'Q 4.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 4.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 4.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  " & " Union All  SELECT 'Q 4.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  "
            End If
            Dim myCommand3 As OleDbCommand = Nothing
            Dim myAdapter3 As OleDbDataAdapter = Nothing
            Ds = New DataSet
            Ds4 = New DataSet
            Dim mycon As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo Then
                    mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            mycon.Open()
            Try
                Dim myCommand As New OleDbCommand()
                myCommand.Connection = mycon
                myCommand.CommandText = SQLstring
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                Dim Adp As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, mycon)
                Adp.Fill(Ds)
                Try
                    Adp.Fill(Ds4)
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
                myCommand.Cancel()
            Finally
                mycon.Close()
            End Try
            Cond_Quadrant4 = "And " & gReSecFld & " > " & gReMinVal & ""
        End If
        If ALgLowerBound.Contains("Pub_QuadrantT5") Then
            Dim SQLstring3 As String = Nothing
            Dim cmd As OleDbParameter() = Nothing
            If gCFPatternOptions = "Details" Then
                SQLstring = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 1.1 to Q 1.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 2.1 to Q 2.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 3.1 to Q 3.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All  SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'Q 4.1 to Q 4.4' As Type FROM [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & ""
            ElseIf gCFPatternOptions = "Summary" Then
                SQLstring = " SELECT 'Q 1.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 1.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 1.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 1.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 2.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 2.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 2.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 2.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 3.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 3.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 3.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 3.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 4.1' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 4.2' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 4.3' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT 'Q 4.4' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld  FROM  [" & tabname & "]" & " Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " < " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " < " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
            End If
            Dim myCommand3 As OleDbCommand = Nothing
            Dim myAdapter3 As OleDbDataAdapter = Nothing
            Ds = New DataSet
            Dim mycon As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo Then
                    mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        mycon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        mycon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            mycon.Open()
            Try
                Dim myCommand As New OleDbCommand()
                myCommand.Connection = mycon
                myCommand.CommandText = SQLstring
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                Dim Adp As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, mycon)
                Adp.Fill(Ds)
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
                myCommand.Cancel()
            Finally
                mycon.Close()
            End Try
        End If
        UpDateMyStatus()
        NumericSettings(2, False)

        Try
            For Each colspro As Object In DataGridView1.Columns
                Select Case CType(colspro, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        colspro.tag = "S"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        colspro.tag = "c"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        colspro.tag = "D"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each colspro As Object In DataGridView2.Columns
                Select Case CType(colspro, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        colspro.tag = "S"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        colspro.tag = "c"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        colspro.tag = "D"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each colspro As Object In DataGridView3.Columns
                Select Case CType(colspro, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        colspro.tag = "S"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        colspro.tag = "c"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        colspro.tag = "D"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each colspro As Object In DataGridView4.Columns
                Select Case CType(colspro, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        colspro.tag = "S"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        colspro.tag = "c"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        colspro.tag = "D"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each colspro As Object In DataGridView5.Columns
                Select Case CType(colspro, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        colspro.tag = "S"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        colspro.tag = "c"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        colspro.tag = "D"
                        colspro.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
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
