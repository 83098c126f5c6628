Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports WINCER_GRD.ePowerGrid
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports Microsoft.Win32
Imports WINCER_PF.PivotGrid
Imports System.Net.Http
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Public Sub Frm_ResultForm_PatternAnalysis_Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cbo_LoadTab.Items.Add("--None--") 'Default Item added to the Combo. 
        Catch ex As Exception

        End Try
        '.....Cancel Sampling..........
        If (Sampling_Status = True) Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If
        Dim sqlstr1 As String = Nothing
        Dim selFld As String = Nothing
        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                If (gRESelFld_ToDis(i).ToString = gReIncrVal = True Or gRESelFld_ToDis(i).ToString = gReFirstFld = True Or gRESelFld_ToDis(i).ToString = gReSecFld = True) Then
                Else
                    selFld = selFld & "[" & gRESelFld_ToDis(i).ToString & "],"
                End If
            Next
            selFld = selFld.TrimEnd(",")
        Catch ex As Exception

        End Try

        '*** Additional code
        Try
            If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                '.... Pri
                Pri_MidRangeValue = (Val(gReMaxVal) - Val(gReMinVal)) / 2
                Pri_MidRangeValue = Pri_MidRangeValue + Val(gReMinVal)
                '.... Sec
                Sec_MidRangeValue = (Val(gReMaxVal1) - Val(gReMinVal1)) / 2
                Sec_MidRangeValue = Sec_MidRangeValue + Val(gReMinVal1)
            ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                '..........Pri Value
                Dim Diff As Double = 0
                Diff = (gReMaxVal - gReMinVal) / 4
                Pri_Q1_Value = gReMinVal + Diff
                Pri_Q2_Value = Pri_Q1_Value + Diff
                Pri_Q3_Value = Pri_Q2_Value + Diff
                Pri_Q4_Value = Pri_Q3_Value + Diff
                If (Pri_Q4_Value = gReMaxVal = True) Then
                Else
                    Pri_Q4_Value = gReMaxVal
                End If
                '..........Sec Value
                Dim Diff1 As Double = 0
                Diff1 = (gReMaxVal1 - gReMinVal1) / 4
                Sec_Q1_Value = gReMinVal1 + Diff1
                Sec_Q2_Value = Sec_Q1_Value + Diff1
                Sec_Q3_Value = Sec_Q2_Value + Diff1
                Sec_Q4_Value = Sec_Q3_Value + Diff1
                If (Sec_Q4_Value = gReMaxVal1 = True) Then
                Else
                    Sec_Q4_Value = gReMaxVal1
                End If
            End If
        Catch ex As Exception

        End Try
        '*** End of code


        If (Pub_Quadrant1 = "True") Then
            Dim sqlstr As String = Nothing
            Ds = New DataSet
            Ds1 = New DataSet
            If Svr_sCAAT_Active = False Then    '.... RESTAPI (28/11/2023)
                Dim str As OleDbParameter() = Nothing
                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                 "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                     "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                End If
                Dim ocmd1 As OleDbCommand = Nothing
                Dim adapt As OleDbDataAdapter = Nothing
                Dim conne As OleDbConnection = Nothing
                If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching") Then
                    conne = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If (gREeCAATDemo = True) Then
                        conne = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            conne = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conne = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                conne.Open()
                Try
                    Dim cmd As New OleDbCommand
                    Dim Dr As OleDbDataReader
                    Dim da As OleDbDataAdapter
                    cmd.Connection = conne
                    cmd.CommandText = sqlstr1
                    Dr = cmd.ExecuteReader
                    da = New OleDbDataAdapter(sqlstr1, conne)
                    da.Fill(Ds)
                    Try
                        da.Fill(Ds1)
                    Catch ex As Exception
                    End Try
                    cmd.Cancel()
                Finally
                    conne.Close()
                End Try
            End If
            Try
                If Pattern_Result = "Ascending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds1.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds1.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds1.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception
            End Try


            '*** For Quadrants-1
            Me.DataGridView1.DataSource = Ds.Tables(0)
            If (Me.DataGridView1.Rows.Count = 0) Then
            Else
                Me.Cbo_LoadTab.Items.Add("Quadrant-1") '5. Add the Items to Load in the Combo
            End If
            '(AlgorithmsCalc)(31/08/2011)
            Try
                Q1_DT = Ds.Tables(0)
                Q1_cDs.Tables.Add(Q1_DT.Copy) ' Stores reference to Non-Filter Data
            Catch ex As Exception

            End Try
            Cond_Quadrant1 = "And " & gReSecFld & " <= " & gReMinVal & ""
            TabControl1.TabPages(0).Text = "Quadrant-1"
            TabControl1.TabPages(1).Text = "Quadrant-2"
            TabControl1.TabPages(2).Text = "Quadrant-3"
            TabControl1.TabPages(3).Text = "Quadrant-4"
            '*** End Here For Quadrant-1
        End If

        '*** Condition For Quadrants-2
        If (Pub_Quadrant2 = "True") Then
            Dim sqlstr As String = Nothing
            Ds = New DataSet
            Ds2 = New DataSet
            If Svr_sCAAT_Active = False Then    '.... RESTAPI (28/11/2023)
                Dim str1 As OleDbParameter() = Nothing
                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                     "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-2' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-2' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                    "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-2' As Type,Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-2' As Type, " & gReIncrVal & "," & "Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                End If
                Dim ocmd1 As OleDbCommand = Nothing
                Dim adapt As OleDbDataAdapter = Nothing
                Dim conne1 As OleDbConnection = Nothing
                If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching") Then
                    conne1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If (gREeCAATDemo = True) Then
                        conne1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            conne1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conne1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                conne1.Open()
                Try
                    Dim cmd As New OleDbCommand
                    Dim Dr As OleDbDataReader
                    Dim da As OleDbDataAdapter
                    cmd.Connection = conne1
                    cmd.CommandText = sqlstr1
                    Dr = cmd.ExecuteReader
                    da = New OleDbDataAdapter(sqlstr1, conne1)
                    da.Fill(Ds)
                    Try
                        da.Fill(Ds2)
                    Catch ex As Exception
                    End Try

                    cmd.Cancel()
                Finally
                    conne1.Close()
                End Try
            End If

            '*** Sorting
            Try
                If Pattern_Result = "Ascending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds2.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds2.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds2.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            '*** End Sorting
            '*** For Quadrants-2
            Me.DataGridView2.DataSource = Ds.Tables(0)
            If (Me.DataGridView2.Rows.Count = 0) Then
            Else
                Me.Cbo_LoadTab.Items.Add("Quadrant-2") '5. Add the Items to Load in the Combo
            End If
            Try
                Q2_DT = Ds.Tables(0)
                Q2_cDs.Tables.Add(Q2_DT.Copy) ' Stores reference to Non-Filter Data
            Catch ex As Exception

            End Try
            Cond_Quadrant2 = "And " & gReSecFld & " <= " & gReMinVal & ""
        End If
        '// End For Quadrants-2
        '*** Condition For Quadrants-3
        If (Pub_Quadrant3 = "True") Then
            Dim sqlstr As String = Nothing
            Ds = New DataSet
            Ds3 = New DataSet
            If Svr_sCAAT_Active = False Then    '.... RESTAPI (28/11/2023)
                Dim str2 As OleDbParameter() = Nothing
                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                   "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-3' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld" & "," & "'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-3' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                End If
                Dim ocmd1 As OleDbCommand = Nothing
                Dim adapt As OleDbDataAdapter = Nothing
                Dim conne2 As OleDbConnection = Nothing
                If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching") Then
                    conne2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If (gREeCAATDemo = True) Then
                        conne2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            conne2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conne2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                conne2.Open()
                Try
                    Dim cmd As New OleDbCommand
                    Dim Dr As OleDbDataReader
                    Dim da As OleDbDataAdapter
                    cmd.Connection = conne2
                    cmd.CommandText = sqlstr1
                    Dr = cmd.ExecuteReader
                    da = New OleDbDataAdapter(sqlstr1, conne2)
                    da.Fill(Ds)
                    Try
                        da.Fill(Ds3)
                    Catch ex As Exception
                    End Try
                    cmd.Cancel()
                Finally
                    conne2.Close()
                End Try
            End If

            '*** Sorting
            Try
                If Pattern_Result = "Ascending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds3.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds3.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds3.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            '*** End Sorting

            '*** For Quadrants-3
            Me.DataGridView3.DataSource = Ds.Tables(0)
            If (Me.DataGridView3.Rows.Count = 0) Then
            Else
                Me.Cbo_LoadTab.Items.Add("Quadrant-3") '5. Add the Items to Load in the Combo
            End If
            Try
                Q3_DT = Ds.Tables(0)
                Q3_cDs.Tables.Add(Q3_DT.Copy) ' Stores reference to Non-Filter Data
            Catch ex As Exception

            End Try
            Cond_Quadrant3 = "And " & gReSecFld & " >= " & gReMinVal & ""
        End If
        '// End For Quadrants-3
        '*** Condition For Quadrants-4
        If (Pub_Quadrant4 = "True") Then
            Dim sqlstr As String = Nothing

            Ds = New DataSet
            Ds4 = New DataSet
            If Svr_sCAAT_Active = False Then    '.... RESTAPI (28/11/2023)
                Dim str3 As OleDbParameter() = Nothing
                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                   "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-4' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-4' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "  "
                        End If
                    End If
                End If
                Dim ocmd1 As OleDbCommand = Nothing
                Dim adapt As OleDbDataAdapter = Nothing
                Dim conne3 As OleDbConnection = Nothing
                If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching") Then
                    conne3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If (gREeCAATDemo = True) Then
                        conne3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            conne3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conne3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                conne3.Open()
                Try
                    Dim cmd As New OleDbCommand
                    Dim Dr As OleDbDataReader
                    Dim da As OleDbDataAdapter
                    cmd.Connection = conne3
                    cmd.CommandText = sqlstr1
                    Dr = cmd.ExecuteReader
                    da = New OleDbDataAdapter(sqlstr1, conne3)
                    da.Fill(Ds)
                    Try
                        da.Fill(Ds4)
                    Catch ex As Exception
                    End Try
                    cmd.Cancel()
                Finally
                    conne3.Close()
                End Try
            End If

            '*** Sorting
            Try
                If Pattern_Result = "Ascending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                        Ds4.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                        Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                        Ds4.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                        Ds4.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            '*** End Sorting
            '*** For Quadrants-4
            Me.DataGridView4.DataSource = Ds.Tables(0)
            If (Me.DataGridView4.Rows.Count = 0) Then
            Else
                Me.Cbo_LoadTab.Items.Add("Quadrant-4") '5. Add the Items to Load in the Combo
            End If
            Try
                Q4_DT = Ds.Tables(0)
                Q4_cDs.Tables.Add(Q4_DT.Copy) ' Stores reference to Non-Filter Data
            Catch ex As Exception

            End Try
            Cond_Quadrant4 = "And " & gReSecFld & " >= " & gReMinVal & ""
        End If

        If (Pub_Quadrant5 = "True") Then
            Dim sqlstr As String = Nothing
            Ds = New DataSet
            If Svr_sCAAT_Active = False Then    '.... RESTAPI (28/11/2023)
                Dim str6 As OleDbParameter() = Nothing
                If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            '... Q1
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                  "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & ""
                        Else
                            '... Q1
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                   "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                   "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                       "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                       "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                       "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                       "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                       "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & ""
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT 'Quadrants-2' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-2' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & Sec_MidRangeValue & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-3' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & Pri_MidRangeValue & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-4' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & Pri_MidRangeValue & " and " & gReFirstFld & " <= " & gReMaxVal & ")" & " " & "And (" & gReSecFld & " >= " & Sec_MidRangeValue & " and " & gReSecFld & " <= " & gReMaxVal1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal
                        End If
                    End If
                ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
                    If gCFPatternOptions = "Details" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                  "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                  "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                          "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                   "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-1' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                  "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                      "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-2' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                        "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-3' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld & " " & _
                                    "Union All " & " " & "SELECT " & gReIncrVal & "," & "Round(" & gReFirstFld & ",2)" & " As " & gReFirstFld & "," & "Round(" & gReSecFld & ",2)" & " As " & gReSecFld & "," & "Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld," & "Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld," & _
                                        "Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'Quadrants-4' As Type" & " " & "FROM [" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ") " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "," & gReFirstFld & "," & gReSecFld
                        End If
                    ElseIf gCFPatternOptions = "Summary" Then
                        If gReIncrVal = Nothing = True Then
                            sqlstr1 = " SELECT 'Quadrants-1' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT 'Quadrants-2' As Type,Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                      "Union All " & " " & "SELECT 'Quadrants-3' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-4' As Type,Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum (" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum (" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReFirstFld & "," & gReSecFld
                        Else
                            sqlstr1 = " SELECT 'Quadrants-1' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " >= " & gReMinVal & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q1_Value) & ")" & " " & "And (" & gReSecFld & " >= " & gReMinVal1 & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q1_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-2' As Type, " & gReIncrVal & "," & "Count (" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count (" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q1_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q2_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q1_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q2_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-3' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q2_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q3_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q2_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q3_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & "GROUP BY " & gReIncrVal & " " & _
                                       "Union All " & " " & "SELECT 'Quadrants-4' As Type, " & gReIncrVal & "," & "Count(" & gReFirstFld & ")" & " As Count_PriFld" & "," & "Count(" & gReSecFld & ")" & " As Count_SecFld" & "," & "Round(Sum(" & gReFirstFld & "),2)" & " As Sum_Pri_Fld" & "," & "Round(Sum(" & gReSecFld & "),2)" & " As Sum_Sec_Fld " & " " & "FROM " & " " & "[" & tabname & "]" & " " & "Where (" & gReFirstFld & " > " & NumericLiteral(Pri_Q3_Value) & " and " & gReFirstFld & " <= " & NumericLiteral(Pri_Q4_Value) & ")" & " " & "And (" & gReSecFld & " > " & NumericLiteral(Sec_Q3_Value) & " and " & gReSecFld & " <= " & NumericLiteral(Sec_Q4_Value) & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "GROUP BY " & gReIncrVal & "  "
                        End If
                    End If
                End If
                Dim ocmd1 As OleDbCommand = Nothing
                Dim adapt As OleDbDataAdapter = Nothing
                Dim conne5 As OleDbConnection = Nothing
                If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching") Then
                    conne5 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If (gREeCAATDemo = True) Then
                        conne5 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report") Then
                            conne5 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            conne5 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                conne5.Open()
                Try
                    Dim cmd As New OleDbCommand
                    Dim Dr As OleDbDataReader
                    Dim da As OleDbDataAdapter
                    cmd.Connection = conne5
                    cmd.CommandText = sqlstr1
                    Dr = cmd.ExecuteReader
                    da = New OleDbDataAdapter(sqlstr1, conne5)
                    da.Fill(Ds)
                    cmd.Cancel()
                Finally
                    conne5.Close()
                End Try
            End If
            '*** Sorting
            Try
                If Pattern_Result = "Ascending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                    End If
                ElseIf Pattern_Result = "Descending" = True Then
                    If Pattern_Result_Sort = "Count" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
                    ElseIf Pattern_Result_Sort = "Sum - Primary" = True Then
                        Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                    End If
                End If
            Catch ex As Exception

            End Try
            '*** End Sorting
            '*** For All
            Me.DataGridView5.DataSource = Ds.Tables(0)
            If (Me.DataGridView5.Rows.Count = 0) Then
            Else
                Me.Cbo_LoadTab.Items.Add("Quadrant-All") '5. Add the Items to Load in the Combo
            End If
            Try
                QA_DT = Ds.Tables(0)
                QA_cDs.Tables.Add(QA_DT.Copy) ' Stores reference to Non-Filter Data
            Catch ex As Exception
            End Try
        End If

        UpDateMyStatus()
        Call NumericSettings(2.0F, False)     '*** For DeCimal Point Updation
        '// Statistics 
        If (QuadrantStatistics = "True") Then
            Call StatisticsTab()
            Me.Cbo_LoadTab.Items.Add("Statistics") '5. Add the Items to Load in the Combo
        End If


        Me.Cbo_LoadTab.SelectedIndex = 0 ' Datas will Load by Default.

        Try
            For Each c As DataGridViewColumn In DataGridView1.Columns
                Select Case c.ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c As DataGridViewColumn In DataGridView2.Columns
                Select Case c.ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c As DataGridViewColumn In DataGridView3.Columns
                Select Case c.ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c As DataGridViewColumn In DataGridView4.Columns
                Select Case c.ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next
            For Each c As DataGridViewColumn In DataGridView5.Columns
                Select Case c.ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select
            Next

            EndProgressBar()


            If DisplayType Is Nothing Then
                Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView2.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView3.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView4.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView5.Cursor = System.Windows.Forms.Cursors.Default
            ElseIf DisplayType = "Details" Then
                Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView2.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView3.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView4.Cursor = System.Windows.Forms.Cursors.Default
                Me.DataGridView5.Cursor = System.Windows.Forms.Cursors.Default
            Else
                Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Hand
                Me.DataGridView2.Cursor = System.Windows.Forms.Cursors.Hand
                Me.DataGridView3.Cursor = System.Windows.Forms.Cursors.Hand
                Me.DataGridView4.Cursor = System.Windows.Forms.Cursors.Hand
                Me.DataGridView5.Cursor = System.Windows.Forms.Cursors.Hand
            End If

            Me.BringToFront()
        Catch ex As Exception

        End Try

        '*** To Display the Visible Tabs
        If (QuadrantStatistics = "False") Then
            Me.TabControl1.TabPages.RemoveAt(5)
        End If
        If (Pub_Quadrant5 = "False") Then
            Me.TabControl1.TabPages.RemoveAt(4)
        End If
        If (Pub_Quadrant4 = "False") Then
            Me.TabControl1.TabPages.RemoveAt(3)
        End If
        If (Pub_Quadrant3 = "False") Then
            Me.TabControl1.TabPages.RemoveAt(2)
        End If
        If (Pub_Quadrant2 = "False") Then
            Me.TabControl1.TabPages.RemoveAt(1)
        End If
        If (Pub_Quadrant1 = "False") Then
            Me.TabControl1.TabPages.RemoveAt(0)
        End If

    End Sub
End Class
