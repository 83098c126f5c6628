Option Compare Text
Imports System.IO
Partial Public Class GlobalVariable1

#Region "Template / Automation of Tests Functions"
#Region "Append File"
    Public Shared Function AppendFiles_For_Templates() As String
        Dim sqlQuery As String
        sqlQuery = "select " & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & ""
        GFName = "Temp_AppendFiles"
        Dim oRs As ADODB.Recordset = GetContentFromDB123Jet(s, sqlQuery)
        If oRs.BOF = True And oRs.EOF = True Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            oRs.Close()
            Return sqlQuery
        End If
        Dim Sheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
        Dim newSheetName As String
        newSheetName = GFName
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
        Catch
            newSheetName = newSheetName & DateTime.Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
        End Try
        temp_sheetnames.Add(newSheetName)
        Call NewSheet(oRs)
        If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        For i As Integer = 0 To AppendSecTblList.Count - 1
            sqlQuery = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(i).ToString & "] " & gReActualcond & ""
            oRs = GetContentFromDB123Jet(s, sqlQuery)
            Call NewSheet1(oRs)
            If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        Next
        Return sqlQuery
    End Function
#End Region
#Region "Pareto & Benford's Analysis"
    'Used in All Form
    Public Shared Sub CallParetoAnalysis_Template_Function()
        Try
            If FrmResultsEarlyBinding() = True Then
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
            Dim par() As String
            par = (gReIncrVal).Split("-")
            par(0) = par(0).Trim : par(1) = par(1).Trim
            Dim ActualAmt_VariableValue As Integer = 0
            If Pareto_ChkFlag = 1 Then
                ActualAmt_VariableValue = ((Pareto_FldCount * par(0)) / 100)
            ElseIf Pareto_ChkFlag = 2 Then
                ActualAmt_VariableValue = ((Pareto_FldSum * par(0)) / 100)
            ElseIf Pareto_ChkFlag = 3 Then
                ActualAmt_VariableValue = ((Pareto_FldSum * par(0)) / 100)
            End If
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(System.Int32), GetType(System.Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(System.Decimal))
            For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                If Pareto_ChkFlag = 1 Then
                    If i = 0 Then
                        cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1)
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                    Else
                        cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1) + (cDs.Tables(0).Rows(i - 1)(3))
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + (cDs.Tables(0).Rows(i - 1)(4))
                    End If
                ElseIf Pareto_ChkFlag = 2 Then
                    If i = 0 Then
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                    Else
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + (cDs.Tables(0).Rows(i - 1)(4))
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + (cDs.Tables(0).Rows(i - 1)(5))
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    If i = 0 Then
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                        cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                    Else
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + (cDs.Tables(0).Rows(i - 1)(5))
                        cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + (cDs.Tables(0).Rows(i - 1)(6))
                    End If
                End If
            Next

            Dim DataTable1 As New DataTable
            Dim DataTable2 As New DataTable

            Try
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    DataTable1.Columns.Add(cDs.Tables(0).Columns.Item(i).ColumnName)
                    DataTable2.Columns.Add(cDs.Tables(0).Columns.Item(i).ColumnName)
                Next
                If Pareto_ChkFlag = 1 Then
                    DataTable1.Columns(2).DataType = GetType(System.Decimal)
                    DataTable1.Columns(3).DataType = GetType(System.Int32)
                    DataTable1.Columns(4).DataType = GetType(System.Decimal)
                    DataTable2.Columns(2).DataType = GetType(System.Decimal)
                    DataTable2.Columns(3).DataType = GetType(System.Int32)
                    DataTable2.Columns(4).DataType = GetType(System.Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    DataTable1.Columns(2).DataType = GetType(System.Decimal)
                    DataTable1.Columns(3).DataType = GetType(System.Decimal)
                    DataTable1.Columns(4).DataType = GetType(System.Decimal)
                    DataTable1.Columns(5).DataType = GetType(System.Decimal)
                    DataTable2.Columns(2).DataType = GetType(System.Decimal)
                    DataTable2.Columns(3).DataType = GetType(System.Decimal)
                    DataTable2.Columns(4).DataType = GetType(System.Decimal)
                    DataTable2.Columns(5).DataType = GetType(System.Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    DataTable1.Columns(2).DataType = GetType(System.Decimal)
                    DataTable1.Columns(3).DataType = GetType(System.Decimal)
                    DataTable1.Columns(4).DataType = GetType(System.Decimal)
                    DataTable1.Columns(5).DataType = GetType(System.Decimal)
                    DataTable1.Columns(6).DataType = GetType(System.Decimal)
                    DataTable2.Columns(2).DataType = GetType(System.Decimal)
                    DataTable2.Columns(3).DataType = GetType(System.Decimal)
                    DataTable2.Columns(4).DataType = GetType(System.Decimal)
                    DataTable2.Columns(5).DataType = GetType(System.Decimal)
                    DataTable2.Columns(6).DataType = GetType(System.Decimal)
                End If
                Dim FirstTotal As Decimal = 0
                Dim ctr As Integer = 0
                If Pareto_ChkFlag = 1 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        FirstTotal = FirstTotal + CDec(cDs.Tables(0).Rows(i).Item(2))
                        If FirstTotal >= par(0) Then
                            ctr = ctr + 1
                        End If
                        If ctr <= 1 Then
                            Dim dr1 As DataRow, dr2 As DataRow
                            dr1 = DataTable1.NewRow()
                            dr1(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr1(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr1(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr1(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr1(4) = cDs.Tables(0).Rows(i).Item(4)
                            DataTable1.Rows.Add(dr1)
                        Else
                            Dim dr2 As DataRow
                            dr2 = DataTable2.NewRow()
                            dr2(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr2(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr2(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr2(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr2(4) = cDs.Tables(0).Rows(i).Item(4)
                            DataTable2.Rows.Add(dr2)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        FirstTotal = FirstTotal + CDec(cDs.Tables(0).Rows(i).Item(3))
                        If FirstTotal >= par(0) Then
                            ctr = ctr + 1
                        End If
                        If ctr <= 1 Then
                            Dim dr1 As DataRow, dr2 As DataRow
                            dr1 = DataTable1.NewRow()
                            dr1(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr1(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr1(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr1(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr1(4) = cDs.Tables(0).Rows(i).Item(4)
                            dr1(5) = cDs.Tables(0).Rows(i).Item(5)
                            DataTable1.Rows.Add(dr1)
                        Else
                            Dim dr2 As DataRow
                            dr2 = DataTable2.NewRow()
                            dr2(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr2(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr2(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr2(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr2(4) = cDs.Tables(0).Rows(i).Item(4)
                            dr2(5) = cDs.Tables(0).Rows(i).Item(5)
                            DataTable2.Rows.Add(dr2)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        FirstTotal = FirstTotal + CDec(cDs.Tables(0).Rows(i).Item(4))
                        If FirstTotal >= par(0) Then
                            ctr = ctr + 1
                        End If
                        If ctr <= 1 Then
                            Dim dr1 As DataRow, dr2 As DataRow
                            dr1 = DataTable1.NewRow()
                            dr1(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr1(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr1(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr1(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr1(4) = cDs.Tables(0).Rows(i).Item(4)
                            dr1(5) = cDs.Tables(0).Rows(i).Item(5)
                            dr1(6) = cDs.Tables(0).Rows(i).Item(6)
                            DataTable1.Rows.Add(dr1)
                        Else
                            Dim dr2 As DataRow
                            dr2 = DataTable2.NewRow()
                            dr2(0) = cDs.Tables(0).Rows(i).Item(0)
                            dr2(1) = cDs.Tables(0).Rows(i).Item(1)
                            dr2(2) = cDs.Tables(0).Rows(i).Item(2)
                            dr2(3) = cDs.Tables(0).Rows(i).Item(3)
                            dr2(4) = cDs.Tables(0).Rows(i).Item(4)
                            dr2(5) = cDs.Tables(0).Rows(i).Item(5)
                            dr2(6) = cDs.Tables(0).Rows(i).Item(6)
                            DataTable2.Rows.Add(dr2)
                        End If
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try

            EndProgressBar()

            Dim frm As New Temp_Frm_ParatoAnalysisResult
            frm.Lbl_Parato1.Text = "Pareto - " & par(0) & "% Value : " & ActualAmt_VariableValue
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld
            frm.ChkFlag = Pareto_ChkFlag
            frm.DisplayType = gRePeriodType
            frm.Rule1 = par(0)
            frm.Rule2 = par(1)
            frm.DataGridView1.DataSource = Nothing
            frm.DataGridView2.DataSource = Nothing
            frm.DataGridView1.DataSource = DataTable1.DefaultView
            frm.DataGridView2.DataSource = DataTable2.DefaultView
            frm.TabControl1.TabPages(0).Text = "Pareto-" & par(0)
            frm.TabControl1.TabPages(1).Text = "Pareto-" & par(1)
            frm.Temp_Frm_ParatoAnalysisResult_Load(Nothing, Nothing)
            frm.Btn_Export_Click(Nothing, Nothing)
            frm.Hide()
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#End Region

End Class
