Option Compare Text

Imports System.Data
Imports Microsoft.Office.Interop
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Drawing
Imports WINCER_GRD
Imports System.Runtime.InteropServices.Marshal
Imports WINCER_TAB
Imports WINCER_PF
Imports WINCER_PF.WINCERPF
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Management
Imports System.Management.ManagementObject
Imports Microsoft.VisualStudio.Tools.Applications
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Microsoft.Win32
Imports System.Linq
Imports Microsoft.Win32.TaskScheduler
Imports System.Diagnostics.Process
Imports System.Windows.Forms.Ribbon35
Imports System.ServiceProcess
Imports System.Security.AccessControl


Partial Public Class GlobalVariable1
#Region "CAATX Rule Variable"

#End Region

#Region "CAATX Rule Process"

#Region "CAATX Rules"

#Region "Pattern Analysis"

    Public Shared Sub CallPatternAnalysis1()
        Try
            If FrmResultsEarlyBinding() Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If
            EndProgressBar()
            StartPrB()
            Dim patt() As String = gReIncrVal.Split("-")
            patt(0) = patt(0).Trim
            patt(1) = patt(1).Trim
            patt(2) = patt(2).Trim
            patt(3) = patt(3).Trim
            Dim ChkValue As Double
            If Pareto_ChkFlag = 1 Then
                ChkValue = (Pareto_FldCount * patt(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ChkValue = (Pareto_FldSum * patt(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ChkValue = (Pareto_FldSum * patt(0)) / 100
            End If

            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            Try
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        If i = 0 Then
                            cDs.Tables(0).Rows(i).Item(3) = cDs.Tables(0).Rows(i).Item(1)
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2)
                        Else
                            cDs.Tables(0).Rows(i).Item(3) = cDs.Tables(0).Rows(i).Item(1) + cDs.Tables(0).Rows(i - 1).Item(3)
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2) + cDs.Tables(0).Rows(i - 1).Item(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        If i = 0 Then
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2)
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3)
                        Else
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2) + cDs.Tables(0).Rows(i - 1).Item(4)
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3) + cDs.Tables(0).Rows(i - 1).Item(5)
                        End If


                    ElseIf Pareto_ChkFlag = 3 Then

                        If i = 0 Then

                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3)
                            cDs.Tables(0).Rows(i).Item(6) = cDs.Tables(0).Rows(i).Item(4)
                        Else

                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3) + cDs.Tables(0).Rows(i - 1).Item(5)
                            cDs.Tables(0).Rows(i).Item(6) = cDs.Tables(0).Rows(i).Item(4) + cDs.Tables(0).Rows(i - 1).Item(6)
                        End If

                    End If

                Next


            Catch ex As Exception
                Throw
            End Try

            Dim RuleTable1 As New DataTable
            Dim RuleTable2 As New DataTable
            Dim RuleTable3 As New DataTable
            Dim RuleTable4 As New DataTable

            Try
                Dim Rule1row, Rule2row, Rule3row, Rule4row As DataRow
                Dim sumval As Decimal
                Dim Rule1count, Rule2count, Rule3count As Integer
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    RuleTable1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    RuleTable2.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    RuleTable3.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    RuleTable4.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)

                Next
                If Pareto_ChkFlag = 1 Then
                    RuleTable1.Columns(2).DataType = GetType(Decimal)
                    RuleTable1.Columns(3).DataType = GetType(Integer)
                    RuleTable1.Columns(4).DataType = GetType(Decimal)
                    RuleTable2.Columns(2).DataType = GetType(Decimal)
                    RuleTable2.Columns(3).DataType = GetType(Integer)
                    RuleTable2.Columns(4).DataType = GetType(Decimal)
                    RuleTable3.Columns(2).DataType = GetType(Decimal)
                    RuleTable3.Columns(3).DataType = GetType(Integer)
                    RuleTable3.Columns(4).DataType = GetType(Decimal)
                    RuleTable4.Columns(2).DataType = GetType(Decimal)
                    RuleTable4.Columns(3).DataType = GetType(Integer)
                    RuleTable4.Columns(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    RuleTable1.Columns(2).DataType = GetType(Decimal)
                    RuleTable1.Columns(3).DataType = GetType(Decimal)
                    RuleTable1.Columns(4).DataType = GetType(Decimal)
                    RuleTable1.Columns(5).DataType = GetType(Decimal)
                    RuleTable2.Columns(2).DataType = GetType(Decimal)
                    RuleTable2.Columns(3).DataType = GetType(Decimal)
                    RuleTable2.Columns(4).DataType = GetType(Decimal)
                    RuleTable2.Columns(5).DataType = GetType(Decimal)
                    RuleTable3.Columns(2).DataType = GetType(Decimal)
                    RuleTable3.Columns(3).DataType = GetType(Decimal)
                    RuleTable3.Columns(4).DataType = GetType(Decimal)
                    RuleTable3.Columns(5).DataType = GetType(Decimal)
                    RuleTable4.Columns(2).DataType = GetType(Decimal)
                    RuleTable4.Columns(3).DataType = GetType(Decimal)
                    RuleTable4.Columns(4).DataType = GetType(Decimal)
                    RuleTable4.Columns(5).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    RuleTable1.Columns(2).DataType = GetType(Decimal)
                    RuleTable1.Columns(3).DataType = GetType(Decimal)
                    RuleTable1.Columns(4).DataType = GetType(Decimal)
                    RuleTable1.Columns(5).DataType = GetType(Decimal)
                    RuleTable1.Columns(6).DataType = GetType(Decimal)
                    RuleTable2.Columns(2).DataType = GetType(Decimal)
                    RuleTable2.Columns(3).DataType = GetType(Decimal)
                    RuleTable2.Columns(4).DataType = GetType(Decimal)
                    RuleTable2.Columns(5).DataType = GetType(Decimal)
                    RuleTable2.Columns(6).DataType = GetType(Decimal)
                    RuleTable3.Columns(2).DataType = GetType(Decimal)
                    RuleTable3.Columns(3).DataType = GetType(Decimal)
                    RuleTable3.Columns(4).DataType = GetType(Decimal)
                    RuleTable3.Columns(5).DataType = GetType(Decimal)
                    RuleTable3.Columns(6).DataType = GetType(Decimal)
                    RuleTable4.Columns(2).DataType = GetType(Decimal)
                    RuleTable4.Columns(3).DataType = GetType(Decimal)
                    RuleTable4.Columns(4).DataType = GetType(Decimal)
                    RuleTable4.Columns(5).DataType = GetType(Decimal)
                    RuleTable4.Columns(6).DataType = GetType(Decimal)
                End If
                sumval = 0
                Rule1count = 0
                Rule2count = 0
                Rule3count = 0
                If Pareto_ChkFlag = 1 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        sumval = sumval + CDec(cDs.Tables(0).Rows(i).Item(2))
                        If Convert.ToDouble(sumval) >= patt(0) Then
                            Rule1count += 1
                            If Convert.ToDouble(sumval) >= Val(patt(1)) + Val(patt(0)) Then
                                Rule2count += 1
                                If Convert.ToDouble(sumval) >= Val(patt(2)) + Val(patt(1)) + Val(patt(0)) Then
                                    Rule3count += 1
                                End If
                            End If

                        End If
                        If Rule1count <= 1 Then
                            Rule1row = RuleTable1.NewRow
                            Rule1row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule1row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule1row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule1row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule1row(4) = cDs.Tables(0).Rows(i).Item(4)
                            RuleTable1.Rows.Add(Rule1row)
                        ElseIf Rule2count <= 1 Then
                            Rule2row = RuleTable2.NewRow
                            Rule2row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule2row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule2row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule2row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule2row(4) = cDs.Tables(0).Rows(i).Item(4)
                            RuleTable2.Rows.Add(Rule2row)
                        ElseIf Rule3count <= 1 Then
                            Rule3row = RuleTable3.NewRow
                            Rule3row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule3row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule3row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule3row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule3row(4) = cDs.Tables(0).Rows(i).Item(4)
                            RuleTable3.Rows.Add(Rule3row)
                        Else
                            Rule4row = RuleTable4.NewRow
                            Rule4row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule4row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule4row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule4row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule4row(4) = cDs.Tables(0).Rows(i).Item(4)
                            RuleTable4.Rows.Add(Rule4row)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        sumval = sumval + CDec(cDs.Tables(0).Rows(i).Item(3))
                        If Convert.ToDouble(sumval) >= patt(0) Then
                            Rule1count += 1
                            If Convert.ToDouble(sumval) >= Val(patt(1)) + Val(patt(0)) Then
                                Rule2count += 1
                                If Convert.ToDouble(sumval) >= Val(patt(2)) + Val(patt(1)) + Val(patt(0)) Then
                                    Rule3count += 1
                                End If
                            End If

                        End If
                        If Rule1count <= 1 Then
                            Rule1row = RuleTable1.NewRow
                            Rule1row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule1row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule1row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule1row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule1row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule1row(5) = cDs.Tables(0).Rows(i).Item(5)
                            RuleTable1.Rows.Add(Rule1row)
                        ElseIf Rule2count <= 1 Then
                            Rule2row = RuleTable2.NewRow
                            Rule2row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule2row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule2row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule2row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule2row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule2row(5) = cDs.Tables(0).Rows(i).Item(5)
                            RuleTable2.Rows.Add(Rule2row)
                        ElseIf Rule3count <= 1 Then
                            Rule3row = RuleTable3.NewRow
                            Rule3row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule3row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule3row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule3row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule3row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule3row(5) = cDs.Tables(0).Rows(i).Item(5)
                            RuleTable3.Rows.Add(Rule3row)
                        Else
                            Rule4row = RuleTable4.NewRow
                            Rule4row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule4row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule4row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule4row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule4row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule4row(5) = cDs.Tables(0).Rows(i).Item(5)
                            RuleTable4.Rows.Add(Rule4row)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        sumval = sumval + CDec(cDs.Tables(0).Rows(i).Item(4))
                        If Convert.ToDouble(sumval) >= patt(0) Then
                            Rule1count += 1
                            If Convert.ToDouble(sumval) >= Val(patt(1)) + Val(patt(0)) Then
                                Rule2count += 1
                                If Convert.ToDouble(sumval) >= Val(patt(2)) + Val(patt(1)) + Val(patt(0)) Then
                                    Rule3count += 1
                                End If
                            End If
                        End If
                        If Rule1count <= 1 Then
                            Rule1row = RuleTable1.NewRow
                            Rule1row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule1row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule1row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule1row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule1row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule1row(5) = cDs.Tables(0).Rows(i).Item(5)
                            Rule1row(6) = cDs.Tables(0).Rows(i).Item(6)
                            RuleTable1.Rows.Add(Rule1row)
                        ElseIf Rule2count <= 1 Then
                            Rule2row = RuleTable2.NewRow
                            Rule2row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule2row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule2row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule2row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule2row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule2row(5) = cDs.Tables(0).Rows(i).Item(5)
                            Rule2row(6) = cDs.Tables(0).Rows(i).Item(6)
                            RuleTable2.Rows.Add(Rule2row)
                        ElseIf Rule3count <= 1 Then
                            Rule3row = RuleTable3.NewRow
                            Rule3row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule3row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule3row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule3row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule3row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule3row(5) = cDs.Tables(0).Rows(i).Item(5)
                            Rule3row(6) = cDs.Tables(0).Rows(i).Item(6)
                            RuleTable3.Rows.Add(Rule3row)
                        Else
                            Rule4row = RuleTable4.NewRow
                            Rule4row(0) = cDs.Tables(0).Rows(i).Item(0)
                            Rule4row(1) = cDs.Tables(0).Rows(i).Item(1)
                            Rule4row(2) = cDs.Tables(0).Rows(i).Item(2)
                            Rule4row(3) = cDs.Tables(0).Rows(i).Item(3)
                            Rule4row(4) = cDs.Tables(0).Rows(i).Item(4)
                            Rule4row(5) = cDs.Tables(0).Rows(i).Item(5)
                            Rule4row(6) = cDs.Tables(0).Rows(i).Item(6)
                            RuleTable4.Rows.Add(Rule4row)
                        End If
                    Next
                End If

            Catch ex As Exception
                Throw
            End Try
            EndProgressBar()
            Dim DisplayFrm As New Frm_PatternAnalysisResult
            DisplayFrm.Lbl_Parato1.Text = "Pattern Analysis - " & patt(0) & "% Value : " & ChkValue
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld

            DisplayFrm.ChkFlag = Pareto_ChkFlag
            DisplayFrm.DisplayType = gRePeriodType
            DisplayFrm.Rule1 = patt(0)
            DisplayFrm.Rule2 = patt(1)

            DisplayFrm.DataGridView1.DataSource = Nothing
            DisplayFrm.DataGridView2.DataSource = Nothing
            DisplayFrm.DataGridView3.DataSource = Nothing
            DisplayFrm.DataGridView4.DataSource = Nothing
            DisplayFrm.DataGridView1.DataSource = RuleTable1.DefaultView
            DisplayFrm.DataGridView2.DataSource = RuleTable2.DefaultView
            DisplayFrm.DataGridView3.DataSource = RuleTable3.DefaultView
            DisplayFrm.DataGridView4.DataSource = RuleTable4.DefaultView
            DisplayFrm.TabControl1.TabPages(0).Text = "Pattern-" & patt(0)
            DisplayFrm.TabControl1.TabPages(1).Text = "Pattern-" & patt(1)
            DisplayFrm.TabControl1.TabPages(2).Text = "Pattern-" & patt(2)
            DisplayFrm.TabControl1.TabPages(3).Text = "Pattern-" & patt(3)
            DisplayFrm.ShowDialog()

        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Public Shared Function PatternAnalysis1() As String
        Dim str As String = Nothing
        Dim strFld1 As String
        strFld1 = Nothing
        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                strFld1 = strFld1 & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            strFld1 = strFld1.TrimEnd(",")
        Catch ex As Exception
        End Try

        If gReintFld = "Q1" Then
            str = "SELECT " & strFld1 & " FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " Group By " & gReMaxVal1 & "," & strFld1 & ""
        ElseIf gReintFld = "Q2" Then
            str = "SELECT " & strFld1 & " FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " < " & gReMinVal & " Group By " & gReMaxVal1 & "," & strFld1 & ""
        ElseIf gReintFld = "Q3" Then
            str = "SELECT " & strFld1 & " FROM [" & tabname & "] Where " & gReFirstFld & " < " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " Group By " & gReMaxVal1 & "," & strFld1 & ""
        ElseIf gReintFld = "Q4" Then
            str = "SELECT " & strFld1 & " FROM [" & tabname & "] Where " & gReFirstFld & " > " & gReMaxVal & " And " & gReSecFld & " > " & gReMinVal & " Group By " & gReMaxVal1 & "," & strFld1 & ""
        End If

        Return str
    End Function

#End Region
#End Region
#End Region

End Class
