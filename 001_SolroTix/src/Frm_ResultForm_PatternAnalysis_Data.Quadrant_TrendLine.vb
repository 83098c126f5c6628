Option Compare Text
Imports SolroTix.Common_Analysis
Imports SolroTix.Server_Connection
Imports Commission
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports PivotTable
Imports System.Text.RegularExpressions
Imports SolroTix.Frm_ResultForm_PatternAnalysis_Usr_Config
Imports System.Math

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Public Sub Quadrant_TrendLine()
        Dim j As Integer

        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try

        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        Dim sSQL As String = Nothing
        Dim sSQL3 As String = Nothing
        Try
            For j = 0 To gRESelFld_ToDis.Count - 1
                If gRESelFld_ToDis(j).ToString = gReIncrVal Or gRESelFld_ToDis(j).ToString = gReFirstFld Or gRESelFld_ToDis(j).ToString = gReSecFld Then

                Else
                    sSQL3 = sSQL3 & "" & "" & "[" & gRESelFld_ToDis(j).ToString & "]" & ","
                End If
            Next
            sSQL3 = sSQL3.TrimEnd(",")
        Catch ex As Exception

        End Try

        Dim Q_Div2 As Double = 0
        Dim Q_Div3 As Double = 0

        Try
            Q_Div2 = 0
            Q_Div2 = (gReMaxVal - gReMinVal) / 4
            Pri_Q1_Value = gReMinVal + Q_Div2
            Pri_Q2_Value = Pri_Q1_Value + Q_Div2
            Pri_Q3_Value = Pri_Q2_Value + Q_Div2
            Pri_Q4_Value = gReMaxVal

            Q_Div3 = 0
            Q_Div3 = (gReMaxVal1 - gReMinVal1) / 4
            Sec_Q1_Value = gReMinVal1 + Q_Div3
            Sec_Q2_Value = Sec_Q1_Value + Q_Div3
            Sec_Q3_Value = Sec_Q2_Value + Q_Div3
            Sec_Q4_Value = gReMaxVal1
        Catch ex As Exception

        End Try

        If Pub_Quadrant1 = "True" Then
            Dim sSQL_Q_1 As String = Nothing

            Ds = New DataSet
            Ds1 = New DataSet

            If Svr_sCAAT_Active = False Then
                Dim Command As OleDbParameter() = Nothing

                If gCFPatternOptions = "Details" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " "
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT '" & "Q 1.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT '" & "Q 1.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " & " SELECT '" & "Q 1.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " & " SELECT '" & "Q 1.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & " Union All " & " SELECT '" & "Q 1.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " "
                    End If
                End If

                Dim command1 As OleDbCommand = Nothing
                Dim dataAdaptor1 As OleDbDataAdapter = Nothing
                Dim strpath As OleDbConnection
                'OleDb Connection to open ExcelReader
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Else
                    If gREeCAATDemo = True Then
                        strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        End If
                    End If
                End If

                strpath.Open()
                Try
                    Dim sqlCommand As New OleDbCommand 'commandObject
                    sqlCommand.Connection = strpath
                    sqlCommand.CommandText = sSQL
                    Dim drErr As OleDbDataReader = sqlCommand.ExecuteReader
                    'OleDb SQL query to display
                    Dim sql As OleDbDataAdapter = New OleDbDataAdapter(sSQL, strpath)

                    sql.Fill(Ds)

                    Try
                        sql.Fill(Ds1)
                    Catch ex As Exception

                    End Try
                    sqlCommand.Cancel()
                Finally
                    strpath.Close()
                End Try
            End If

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

            If DataGridView1.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-1")
            End If


            Try
                Q1_DT = Ds.Tables(0)
                Q1_cDs.Tables.Add(Q1_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant1 = "And " & gReSecFld & " <=" & " " & gReMinVal & ""
            TabControl1.TabPages(0).Text = "Quadrant-1"
            TabControl1.TabPages(1).Text = "Quadrant-2"
            TabControl1.TabPages(2).Text = "Quadrant-3"
            TabControl1.TabPages(3).Text = "Quadrant-4"
        End If

        If Pub_Quadrant2 = "True" Then
            Dim sSQL_Q_1 As String = Nothing
            Ds = New DataSet
            Ds2 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Command As OleDbParameter() = Nothing
                'OleDb Connection to open ExcelReader
                If gCFPatternOptions = "Details" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT '" & "Q 2.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT '" & "Q 2.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 2.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 2.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 2.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
                    End If
                End If

                Dim command1 As OleDbCommand = Nothing
                Dim dataAdaptor1 As OleDbDataAdapter = Nothing
                Dim strpath As OleDbConnection
                'OleDb Connection to open ExcelReader
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Else
                    If gREeCAATDemo = True Then
                        strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        End If
                    End If
                End If

                strpath.Open()
                Try
                    Dim sqlCommand As New OleDbCommand 'commandObject
                    sqlCommand.Connection = strpath
                    sqlCommand.CommandText = sSQL
                    Dim drErr As OleDbDataReader = sqlCommand.ExecuteReader
                    'OleDb SQL query to display
                    Dim sql As OleDbDataAdapter = New OleDbDataAdapter(sSQL, strpath)

                    sql.Fill(Ds)
                    Try
                        sql.Fill(Ds2)
                    Catch ex As Exception

                    End Try
                    sqlCommand.Cancel()
                Finally
                    strpath.Close()
                End Try
            End If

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

            If DataGridView2.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-2")
            End If

            Try
                Q2_DT = Ds.Tables(0)
                Q2_cDs.Tables.Add(Q2_DT.Copy)
            Catch ex As Exception

            End Try
            Cond_Quadrant2 = "And " & gReSecFld & " <=" & " " & gReMinVal & ""
        End If

        If Pub_Quadrant3 = "True" Then
            Dim sSQL_Q_1 As String = Nothing

            Ds = New DataSet
            Ds3 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Command As OleDbParameter() = Nothing
                'OleDb Connection to open ExcelReader
                If gCFPatternOptions = "Details" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT '" & "Q 3.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT '" & "Q 3.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 3.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 3.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 3.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
                    End If
                End If

                Dim command1 As OleDbCommand = Nothing
                Dim dataAdaptor1 As OleDbDataAdapter = Nothing
                Dim strpath As OleDbConnection
                'OleDb Connection to open ExcelReader
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Else
                    If gREeCAATDemo = True Then
                        strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        End If
                    End If
                End If

                strpath.Open()
                Try
                    Dim sqlCommand As New OleDbCommand 'commandObject
                    sqlCommand.Connection = strpath
                    sqlCommand.CommandText = sSQL
                    Dim drErr As OleDbDataReader = sqlCommand.ExecuteReader
                    'OleDb SQL query to display
                    Dim sql As OleDbDataAdapter = New OleDbDataAdapter(sSQL, strpath)

                    sql.Fill(Ds)
                    Try
                        sql.Fill(Ds3)
                    Catch ex As Exception

                    End Try
                    sqlCommand.Cancel()
                Finally
                    strpath.Close()
                End Try
            End If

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

            If DataGridView3.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-3")
            End If

            Try
                Q3_DT = Ds.Tables(0)
                Q3_cDs.Tables.Add(Q3_DT.Copy)
            Catch ex As Exception

            End Try
            Cond_Quadrant3 = "And " & gReSecFld & " >=" & " " & gReMinVal & ""
        End If

        If Pub_Quadrant4 = "True" Then
            Dim sSQL_Q_1 As String = Nothing

            Ds = New DataSet
            Ds4 = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Command As OleDbParameter() = Nothing
                'OleDb Connection to open ExcelReader
                If gCFPatternOptions = "Details" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.1" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.2" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.3" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,'" & "Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "," & gReFirstFld
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT '" & "Q 4.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT '" & "Q 4.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 4.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 4.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & " " & "  Union All " & " SELECT '" & "Q 4.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  GROUP BY " & gReIncrVal & "  "
                    End If
                End If

                Dim command1 As OleDbCommand = Nothing
                Dim dataAdaptor1 As OleDbDataAdapter = Nothing
                Dim strpath As OleDbConnection
                'OleDb Connection to open ExcelReader
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Else
                    If gREeCAATDemo = True Then
                        strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        End If
                    End If
                End If

                strpath.Open()
                Try
                    Dim sqlCommand As New OleDbCommand 'commandObject
                    sqlCommand.Connection = strpath
                    sqlCommand.CommandText = sSQL
                    Dim drErr As OleDbDataReader = sqlCommand.ExecuteReader

                    'OleDb SQL query to display
                    Dim sql As OleDbDataAdapter = New OleDbDataAdapter(sSQL, strpath)

                    sql.Fill(Ds)
                    Try
                        sql.Fill(Ds4)
                    Catch ex As Exception

                    End Try
                    sqlCommand.Cancel()
                Finally
                    strpath.Close()
                End Try
            End If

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

            If DataGridView4.Rows.Count = 0 Then
            Else
                Cbo_LoadTab.Items.Add("Quadrant-4")
            End If


            Try
                Q4_DT = Ds.Tables(0)
                Q4_cDs.Tables.Add(Q4_DT.Copy)
            Catch ex As Exception

            End Try

            Cond_Quadrant4 = "And " & gReSecFld & " >=" & " " & gReMinVal & ""
        End If

        If Pub_Quadrant5 = "True" Then
            Dim sSQL_Q_1 As String = Nothing

            Ds = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim Command As OleDbParameter() = Nothing
                'OleDb Connection to open ExcelReader
                If gCFPatternOptions = "Details" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT " & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld
                    Else
                        sSQL = " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 1.1 to Q 1.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & "  Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 2.1 to Q 2.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 3.1 to Q 3.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld & " Union All " & " SELECT " & gReIncrVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld" & ",'" & "Q 4.1 to Q 4.4" & "' As Type" & " FROM [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "," & gReFirstFld
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If gReIncrVal = Nothing Then
                        sSQL = " SELECT '" & "Q 1.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 1.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 2.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 3.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.1" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.2" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.3" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld & " Union All " & " SELECT '" & "Q 4.4" & "' As Type," & " Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReFirstFld

                    Else
                        sSQL = " SELECT '" & "Q 1.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 1.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 1.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 1.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 2.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 2.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 2.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 2.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 3.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 3.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 3.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 3.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 4.1" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 4.2" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 4.3" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "   Union All  SELECT '" & "Q 4.4" & "' As Type, " & gReIncrVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld " & " FROM " & " [" & tabname & "] Where (" & gReFirstFld & " >= " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ") And (" & gReSecFld & " >= " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReIncrVal & "  "
                    End If
                End If

                Dim command1 As OleDbCommand = Nothing
                Dim dataAdaptor1 As OleDbDataAdapter = Nothing
                Dim strpath As OleDbConnection
                'OleDb Connection to open ExcelReader
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Else
                    If gREeCAATDemo = True Then
                        strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            strpath = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            strpath = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        End If
                    End If
                End If

                strpath.Open()
                Try
                    Dim sqlCommand As New OleDbCommand 'commandObject
                    sqlCommand.Connection = strpath
                    sqlCommand.CommandText = sSQL
                    Dim drErr As OleDbDataReader = sqlCommand.ExecuteReader
                    'OleDb SQL query to display
                    Dim sql As OleDbDataAdapter = New OleDbDataAdapter(sSQL, strpath)

                    sql.Fill(Ds)

                    sqlCommand.Cancel()
                Finally
                    strpath.Close()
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
            For Each col As Object In DataGridView1.Columns
                Select Case (CType(col, DataGridViewColumn)).ValueType.FullName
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
            'Set Column Alignment for Tab-2
            For Each col As Object In DataGridView2.Columns
                Select Case (CType(col, DataGridViewColumn)).ValueType.FullName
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
            'Set Column Alignment for Tab-3
            For Each col As Object In DataGridView3.Columns
                Select Case (CType(col, DataGridViewColumn)).ValueType.FullName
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
            'Set Column Alignment for Tab-4
            For Each col As Object In DataGridView4.Columns
                Select Case (CType(col, DataGridViewColumn)).ValueType.FullName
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
            'Set Column Alignment for Tab-5
            For Each col As Object In DataGridView5.Columns
                Select Case (CType(col, DataGridViewColumn)).ValueType.FullName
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
            Else ''summary
                DataGridView1.Cursor = Cursors.Hand
                DataGridView2.Cursor = Cursors.Hand
                DataGridView3.Cursor = Cursors.Hand
                DataGridView4.Cursor = Cursors.Hand
                DataGridView5.Cursor = Cursors.Hand
            End If
            BringToFront()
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
End Class
