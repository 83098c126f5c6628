Option Compare Text

''' <summary>
''' 3D - Aging Stratify: for each aging period (age in days on an aging date, over the given
''' intervals) shows the month-wise break-up (count, sum) of the records, through the shared
''' ThreeD_Aging query (GFName "3D_Aging").
''' </summary>
Public Class FrmStratifyAging

    Private Sub FrmStratifyAging_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "3D - Aging Stratify"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
            MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFDate
            cboDateField.Items.Add(fld)
        Next
        For Each fld In gCFMoney
            cboAmountField.Items.Add(fld)
        Next
        For Each fld In gCFNum
            cboAmountField.Items.Add(fld)
        Next
        For Each fld In gCFAllFields
            lstGrpSelFlds.Items.Add(fld)
        Next
        cboDateField.SelectedIndex = 0
        cboAmountField.SelectedIndex = 0
        dtpAgingDate.Value = Date.Today
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        Dim periods As New List(Of String)
        For Each part As String In txtIntervals.Text.Split(","c)
            If Trim(part) = "" Then Continue For
            If Not IsNumeric(Trim(part)) OrElse (periods.Count > 0 AndAlso Val(Trim(part)) <= Val(periods(periods.Count - 1))) Then
                MessageBox.Show("Please Provide Aging Intervals in ascending order (e.g. 0,30,60,90)", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            periods.Add(CStr(CLng(Val(Trim(part)))))
        Next
        If periods.Count < 2 Then
            MessageBox.Show("Please Provide Aging Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not chkCount.Checked And Not chkSum.Checked Then
            MessageBox.Show("Please select Count and/or Sum", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If lstGrpSelFlds.CheckedItems.Contains(cboDateField.Text) Then
            MessageBox.Show("Cannot Group By Field " & cboDateField.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EmptyGlobalVariables()
        ' ThreeD_Aging brackets the date field itself in one place, so it takes the bare name.
        gReFirstFld = cboDateField.Text
        gReSecFld = "[" & cboAmountField.Text & "]"
        Dim aggregates As New List(Of String)
        If chkCount.Checked Then aggregates.Add("Count(*) As [Count_" & cboAmountField.Text & "]")
        If chkSum.Checked Then aggregates.Add("Sum([" & cboAmountField.Text & "]) As [Sum_" & cboAmountField.Text & "]")
        gReMinVal1 = String.Join(",", aggregates)
        gReIncrVal = Format(dtpAgingDate.Value, "yyyy-MM-dd")
        gRePeriodType = String.Join(",", periods)
        gReActualcond = Nothing
        gReCondtoDisp = Nothing
        DisplayFlds = Nothing
        DisplayGrpFlds = Nothing
        AddGroupByFieldsPost(lstGrpSelFlds)
        If gReGroupBy = Nothing Then
            gReGroupCmd = Nothing
            gReComma = Nothing
        Else
            gReGroupCmd = "Group By"
            gReComma = ","
        End If
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReIncrVal = gReIncrVal
        ALgRePeriodType = gRePeriodType
        ALgReActualFuncName = "3D_Aging"
        ALgRechkFunc = "3D_Aging"
        Close()
        ShowResult("3D_Aging")
    End Sub

    ''' <summary>
    ''' Runs the shared query named by funcName (FrmResultsEarlyBinding) and shows the rows in
    ''' FrmNavigate, as the sibling analysis dialogs do.
    ''' </summary>
    Private Sub ShowResult(ByVal funcName As String)
        GFName = funcName
        Dim report As New FrmNavigate
        STartProgressBar()
        Try
            If FrmResultsEarlyBinding() = False Then
                EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cDs.Tables(0).Rows.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            EndProgressBar()
            AddToAuditLog(cDs.Tables(0).Rows.Count)
            report.ShowDialog()
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            report.Dispose()
        End Try
    End Sub

    ''' <summary>Sets gReCondtoDisp / gReActualcond from the condition box (" WHERE cond").</summary>
    Private Sub SetCondition(ByVal cond As String)
        If Trim(cond) = "" Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        Else
            gReCondtoDisp = Trim(cond)
            gReActualcond = " WHERE " & Trim(cond)
        End If
    End Sub
End Class
