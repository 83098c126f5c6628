Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Imports System.Text.RegularExpressions
Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    Private Sub ValidateMultipleSheets_sCAAT()
        DetailsOrSummary = ""

        If chk_outliers.Checked = True And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = True And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = True And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = True Then
            resultform = True
        Else
            resultform = False
        End If

        Dim Pri As String = Nothing
        Pri = cb_PrimarySht.SelectedItem.ToString


        Dim Sec As String = Nothing
        Sec = cb_SecSht.SelectedItem.ToString

        StartPrB()
        Dim str_ToDis As String = Nothing
        '        ''''''''for Drill down '''''''


        gRESelFld_ToDis.Clear()

        For m As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1

            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(m))
            str_ToDis = str_ToDis & QuoteSqlName(lstSelFldsToDisplay.CheckedItems(m).ToString()) & ","
        Next m


        str_ToDis = str_ToDis.TrimEnd(", ") 'to remove the "," from last selected field
        'Whether the validation will run based on primary sheet or Secondary Sheet

        '        '''''Validate on all the data available in primary sheet but not available in secondary sheet'''
        If chk_outliers.Checked = True Then

            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim grp As String = Nothing

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    grp = grp & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                Next i

                gReGroupBy = grp.TrimEnd(", ")

            End If

            Try
                Dim fldnm As String = Nothing
                fldnm = cb_SecDateCol.SelectedItem.ToString

                ValidateSelFld = fldnm
                Dim msfrom As String = Nothing
                msfrom = dtp_PriFrom.Value.Date.ToString
                Dim msto As String = Nothing
                msto = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString

                gReFirstFld = Pri
                gReSecFld = Sec
                'Set Common variables which are passed in arguments of GroupBy Function
                GFName = "ValidateDate"


                gReIncrVal = "Beyond_Avl_In_Pri"
                If rb_Details.Checked = True Then

                    DetailsOrSummary = "Details"
                    gReRngFrom = fldnm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"

                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo


                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        gREQryStr = "SELECT Distinct Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & " FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "'"

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If

                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim SqlDrill As SqlCommand = Nothing
                                    Dim SqlDillDa As SqlDataAdapter = Nothing
                                    Dim DrillDs As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SqlDrillCon As New SqlConnection(Svr_ConnectionString)
                                    SqlDrillCon.Open()
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim strsql As String = Nothing
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value

                                        strsql = "Select " & str_ToDis & " From " & QuoteSqlName(gReSecFld) & " WHERE Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') = @CelValue"
                                        Try

                                            DrillDs = New DataSet
                                            SqlDrill = New SqlCommand(strsql, SqlDrillCon)
                                            SqlDrill.CommandType = CommandType.Text
                                            SqlDrill.CommandTimeout = 300
                                            AssignParameters_SQL(SqlDrill, Nothing)
                                            SqlDrill.Parameters.AddWithValue("@CelValue", Convert.ToString(CelValue))
                                            SqlDillDa = New SqlDataAdapter(SqlDrill)
                                            SqlDillDa.Fill(DrillDs)
                                            SqlDrill.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DrillDs
                                            Else
                                                DrillDataSet.Merge(DrillDs)
                                            End If

                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try

                                    Next i
                                    SqlDrillCon.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        frmNav.ExportToExcel()
                                    Else
                                        frmNav.ShowDialog()
                                        frmNav.Dispose()
                                    End If


                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    '-------Summary flow-----

                    DetailsOrSummary = "Summary"
                    gReRngFrom = fldnm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"

                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else

                        If gReGroupBy = vbNullString Then
                            gREQryStr = "SELECT Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & ",Count(Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & fldnm) & " FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' Group by Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')"
                        Else
                            'In case Group By is selected then we will also select Group By fld in sql query
                            gREQryStr = "SELECT  Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & "," & gReGroupBy & ",Count(Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')) FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' Group by Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                'Check whether the result is to be shown in Excel or eCAATv10 form
                                If resultform = False Then

                                    frmNav.ExportToExcel()
                                Else
                                    frmNav.ShowDialog()
                                    frmNav.Dispose()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If

            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
        StartPrB()
        '        ''''''''Validate on all the data available in Secondary sheet but not available in primary sheet'''
        If chk_outliers1.Checked = True Then

            gReGroupBy = Nothing

            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim grp As String = Nothing

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    grp = grp & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                Next i

                gReGroupBy = grp.TrimEnd(", ")

            End If

            Try
                Dim fldnm As String = Nothing
                fldnm = cb_PriDateCol.SelectedItem.ToString

                ValidateSelFld = fldnm
                Dim msfrom As String = Nothing
                msfrom = dtp_SecFrom.Value.Date.ToString
                Dim msto As String = Nothing
                msto = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString

                gReFirstFld = Pri
                gReSecFld = Pri
                'Set Common variables which are passed in arguments of GroupBy Function
                GFName = "ValidateDate"


                gReIncrVal = "Beyond_Avl_In_Sec"
                If rb_Details.Checked = True Then

                    DetailsOrSummary = "Details"
                    gReRngFrom = fldnm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"

                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        gREQryStr = "SELECT Distinct Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & " FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "'"

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If

                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim SqlDrill As SqlCommand = Nothing
                                    Dim SqlDillDa As SqlDataAdapter = Nothing
                                    Dim DrillDs As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SqlDrillCon As New SqlConnection(Svr_ConnectionString)
                                    SqlDrillCon.Open()
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim strsql As String = Nothing
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                        strsql = "Select " & str_ToDis & " From " & QuoteSqlName(gReSecFld) & " WHERE Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') = @CelValue"
                                        Try

                                            DrillDs = New DataSet
                                            SqlDrill = New SqlCommand(strsql, SqlDrillCon)
                                            SqlDrill.CommandType = CommandType.Text
                                            SqlDrill.CommandTimeout = 300
                                            AssignParameters_SQL(SqlDrill, Nothing)
                                            SqlDrill.Parameters.AddWithValue("@CelValue", Convert.ToString(CelValue))
                                            SqlDillDa = New SqlDataAdapter(SqlDrill)
                                            SqlDillDa.Fill(DrillDs)
                                            SqlDrill.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DrillDs
                                            Else
                                                DrillDataSet.Merge(DrillDs)
                                            End If

                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try

                                    Next i
                                    SqlDrillCon.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        frmNav.ExportToExcel()
                                    Else
                                        frmNav.ShowDialog()
                                        frmNav.Dispose()
                                    End If


                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    '-------Summary flow-----
                    DetailsOrSummary = "Summary"
                    gReRngFrom = fldnm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"

                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        If gReGroupBy = vbNullString Then
                            gREQryStr = "SELECT Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & ",Count(Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & fldnm) & " FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' Group by Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')"
                        Else
                            'In case Group By is selected then we will also select Group By fld in sql query

                            gREQryStr = "SELECT  Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(fldnm) & "," & gReGroupBy & ",Count(Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')) FROM " & QuoteSqlName(gReSecFld) & " WHERE " & QuoteSqlName(fldnm) & " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' Group by Format(" & QuoteSqlName(fldnm) & ",'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If

                                'Check whether the result is to be shown in Excel or eCAATv10 form
                                If resultform = False Then

                                    frmNav.ExportToExcel()
                                Else
                                    frmNav.ShowDialog()
                                    frmNav.Dispose()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
        StartPrB()


        '        '''''''Validate on all the data available in primary sheet and also available in secondary sheet'''''''
        If chk_WithinDate.Checked = True Then

            Dim grpPri As String = Nothing

            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    gReGroupBy = gReGroupBy & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                    grpPri = grpPri & "m1." & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                Next i

                gReGroupBy = gReGroupBy.TrimEnd(", ")
                grpPri = grpPri.TrimEnd(", ")

            End If

            Try

                Dim Priclm As String = Nothing
                Priclm = cb_PriDateCol.SelectedItem.ToString

                Dim Secclm As String = Nothing
                Secclm = cb_SecDateCol.SelectedItem.ToString
                ValidateSelFld = Secclm

                Dim msfrom As String = Nothing
                msfrom = dtp_PriFrom.Value.ToString
                Dim msto As String = Nothing
                msto = dtp_PriTo.Value.ToString
                gReFirstFld = Pri
                gReSecFld = cb_SecSht.SelectedItem.ToString
                'Set Common variables which are passed in arguments of GroupBy Function
                GFName = "ValidateDate"


                gReIncrVal = "Within_Avl_In_Pri"
                If rb_Details.Checked = True Then

                    DetailsOrSummary = "Details"
                    gReRngFrom = Priclm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"

                    EmptyAuditLogVariables()
                    ALgLowerBound = Secclm
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo


                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        gREQryStr = "SELECT DISTINCT Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Secclm) & " FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Secclm) & " = m2." & QuoteSqlName(Priclm) & ") WHERE m2." & QuoteSqlName(Priclm) & " IS NULL"

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If


                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim SqlDrill As SqlCommand = Nothing
                                    Dim SqlDillDa As SqlDataAdapter = Nothing
                                    Dim DrillDs As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SqlDrillCon As New SqlConnection(Svr_ConnectionString)
                                    SqlDrillCon.Open()
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim strsql As String = Nothing
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                        strsql = "Select " & str_ToDis & " From " & QuoteSqlName(gReSecFld) & " WHERE Format(" & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy') = @CelValue"
                                        Try

                                            DrillDs = New DataSet
                                            SqlDrill = New SqlCommand(strsql, SqlDrillCon)
                                            SqlDrill.CommandType = CommandType.Text
                                            SqlDrill.CommandTimeout = 300
                                            AssignParameters_SQL(SqlDrill, Nothing)
                                            SqlDrill.Parameters.AddWithValue("@CelValue", Convert.ToString(CelValue))
                                            SqlDillDa = New SqlDataAdapter(SqlDrill)
                                            SqlDillDa.Fill(DrillDs)
                                            SqlDrill.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DrillDs
                                            Else
                                                DrillDataSet.Merge(DrillDs)
                                            End If

                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try

                                    Next i
                                    SqlDrillCon.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        frmNav.ExportToExcel()
                                    Else
                                        frmNav.ShowDialog()
                                        frmNav.Dispose()
                                    End If


                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    '-------Summary flow-----

                    DetailsOrSummary = "Summary"
                    gReRngFrom = Priclm
                    gReSecFld = Sec
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"


                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        If grpPri = vbNullString Then
                            gREQryStr = "SELECT Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Secclm) & ",Count(Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & Secclm) & "  FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Secclm) & " = m2." & QuoteSqlName(Priclm) & ") WHERE m2." & QuoteSqlName(Priclm) & " IS NULL Group by Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy')"

                        Else
                            'In case Group By is selected then we will also select Group By fld in sql query
                            gREQryStr = "SELECT Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Secclm) & ", " & grpPri & ", Count(Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & Secclm) & "  FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Secclm) & " = m2." & QuoteSqlName(Priclm) & ") WHERE m2." & QuoteSqlName(Priclm) & " IS NULL Group by Format(m1." & QuoteSqlName(Secclm) & ",'dd-MMM-yyyy')," & grpPri & ""

                        End If

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If


                                'Check whether the result is to be shown in Excel or eCAATv10 form
                                If resultform = False Then

                                    frmNav.ExportToExcel()
                                Else
                                    frmNav.ShowDialog()
                                    frmNav.Dispose()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If

            Catch ex As Exception
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        End If
        StartPrB()
        '        '''''''Validate on all the data available in Secondary sheet and also available in primary sheet'''''''

        If chk_WithinDate1.Checked = True Then
            Dim grpPri As String = Nothing

            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    gReGroupBy = gReGroupBy & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                    grpPri = grpPri & "m1." & QuoteSqlName(lstGrpSelFlds.CheckedItems(i).ToString) & ","
                Next i
                gReGroupBy = gReGroupBy.TrimEnd(", ")
                grpPri = grpPri.TrimEnd(", ")
            End If

            Try

                Dim Secclm As String = Nothing
                Secclm = cb_SecDateCol.SelectedItem.ToString

                Dim Priclm As String = Nothing
                Priclm = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = Priclm
                Dim msfrom As String = Nothing
                msfrom = dtp_SecFrom.Value.ToString
                Dim msto As String = Nothing
                msto = dtp_SecTo.Value.ToString
                gReFirstFld = Sec
                gReSecFld = cb_PrimarySht.SelectedItem.ToString
                'Set Common variables which are passed in arguments of GroupBy Function
                GFName = "ValidateDate"

                gReIncrVal = "Within_Avl_In_Sec"
                If rb_Details.Checked = True Then

                    DetailsOrSummary = "Details"
                    gReRngFrom = Secclm
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"


                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo
                    ALgLowerBound = Priclm

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        gREQryStr = "SELECT DISTINCT Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Priclm) & " FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Priclm) & " = m2." & QuoteSqlName(Secclm) & ") WHERE m2." & QuoteSqlName(Secclm) & " IS NULL"

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If

                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim SqlDrill As SqlCommand = Nothing
                                    Dim SqlDillDa As SqlDataAdapter = Nothing
                                    Dim DrillDs As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SqlDrillCon As New SqlConnection(Svr_ConnectionString)
                                    SqlDrillCon.Open()
                                    For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                        Dim strsql As String = Nothing
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                        strsql = "Select " & str_ToDis & " From " & QuoteSqlName(gReSecFld) & " WHERE Format(" & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy') = @CelValue"
                                        Try

                                            DrillDs = New DataSet
                                            SqlDrill = New SqlCommand(strsql, SqlDrillCon)
                                            SqlDrill.CommandType = CommandType.Text
                                            SqlDrill.CommandTimeout = 300
                                            AssignParameters_SQL(SqlDrill, Nothing)
                                            SqlDrill.Parameters.AddWithValue("@CelValue", Convert.ToString(CelValue))
                                            SqlDillDa = New SqlDataAdapter(SqlDrill)
                                            SqlDillDa.Fill(DrillDs)
                                            SqlDrill.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = DrillDs
                                            Else
                                                DrillDataSet.Merge(DrillDs)
                                            End If

                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try

                                    Next i
                                    SqlDrillCon.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        frmNav.ExportToExcel()
                                    Else
                                        frmNav.ShowDialog()
                                        frmNav.Dispose()
                                    End If


                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    '-------Summary flow-----

                    DetailsOrSummary = "Summary"
                    gReRngFrom = Secclm
                    gReSecFld = Pri
                    gReMinVal = msfrom
                    gReMaxVal = msto
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary

                    gReRngTo = "2"


                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        If grpPri = vbNullString Then
                            gREQryStr = "SELECT Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Priclm) & ",Count(Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & Priclm) & "  FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Priclm) & " = m2." & QuoteSqlName(Secclm) & ") WHERE m2." & QuoteSqlName(Secclm) & " IS NULL Group by Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy')"
                        Else
                            'In case Group By is selected then we will also select Group By fld in sql query
                            gREQryStr = "SELECT Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy') as " & QuoteSqlName(Priclm) & ", " & grpPri & ", Count(Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy')) as " & QuoteSqlName("Count_" & Priclm) & "  FROM " & QuoteSqlName(gReSecFld) & " m1 LEFT JOIN " & QuoteSqlName(gReFirstFld) & " m2 ON (m1." & QuoteSqlName(Priclm) & " = m2." & QuoteSqlName(Secclm) & ") WHERE m2." & QuoteSqlName(Secclm) & " IS NULL Group by Format(m1." & QuoteSqlName(Priclm) & ",'dd-MMM-yyyy')," & grpPri & ""

                        End If

                        Dim frmNav As New FrmNavigate
                        With frmNav
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If

                                'Check whether the result is to be shown in Excel or eCAATv10 form
                                If resultform = False Then

                                    frmNav.ExportToExcel()
                                Else
                                    frmNav.ShowDialog()
                                    frmNav.Dispose()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If

            Catch ex As Exception
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        End If
    End Sub

    Private Shared Function QuoteSqlName(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    ' The server reads yyyyMMdd HH:mm:ss the same way whatever its language or date format.
    Private Shared Function SqlDateLiteral(ByVal value As Date) As String
        Return value.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
