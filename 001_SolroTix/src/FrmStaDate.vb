Option Compare Text

''' <summary>
''' Stratify - Date: groups the values of one date field into the date strata of the interval grid
''' and shows count, sum and percentages per stratum through the shared DateStratification query
''' (GFName "SDate").
''' </summary>
Public Class FrmStaDate

    Private Sub FrmStaDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Stratify - Date"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFDate
            cboFieldToStratify.Items.Add(fld)
        Next
        cboFieldToTotal.Items.Add("(None)")
        For Each fld In gCFMoney
            cboFieldToTotal.Items.Add(fld)
        Next
        For Each fld In gCFNum
            cboFieldToTotal.Items.Add(fld)
        Next
        For Each fld In gCFAllFields
            lstGrpSelFlds.Items.Add(fld)
        Next
        cboPeriodType.Items.AddRange(New Object() {"Days", "Months", "Years"})
        cboPeriodType.SelectedIndex = 1
        cboFieldToTotal.SelectedIndex = If(cboFieldToTotal.Items.Count > 1, 1, 0)
        cboFieldToStratify.SelectedIndex = 0
    End Sub

    ''' <summary>Proposes the first and last date of the chosen field.</summary>
    Private Sub cboFieldToStratify_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFieldToStratify.SelectedIndexChanged
        dgIntervals.Rows.Clear()
        Try
            Dim ds As DataSet = FillDataset("Select Min([" & cboFieldToStratify.Text & "]), Max([" & cboFieldToStratify.Text & "]) From [" & tabname & "]", CommandType.Text)
            dtpFrom.Value = CDate(ds.Tables(0).Rows(0)(0))
            dtpTo.Value = CDate(ds.Tables(0).Rows(0)(1))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        dgIntervals.Rows.Clear()
        Dim stepVal As Integer = CInt(Val(txtIncrementValue.Text))
        If stepVal <= 0 Or dtpTo.Value.Date < dtpFrom.Value.Date Then
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lower As Date = dtpFrom.Value.Date
        While lower <= dtpTo.Value.Date
            If dgIntervals.Rows.Count > 100 Then
                dgIntervals.Rows.Clear()
                MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim nextLower As Date
            Select Case cboPeriodType.Text
                Case "Days" : nextLower = lower.AddDays(stepVal)
                Case "Years" : nextLower = lower.AddYears(stepVal)
                Case Else : nextLower = lower.AddMonths(stepVal)
            End Select
            ' A band ends the day before the next one starts, and the last band at the last date.
            Dim upper As Date = If(nextLower.AddDays(-1) > dtpTo.Value.Date, dtpTo.Value.Date, nextLower.AddDays(-1))
            dgIntervals.Rows.Add(Format(lower, "yyyy-MM-dd"), Format(upper, "yyyy-MM-dd"))
            lower = nextLower
        End While
    End Sub

    Private Sub buttonClear_Click(sender As Object, e As EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim objFilter As New FrmAnaliticalFilter()
        objFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFilter.Dispose()
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        Dim bands As Integer = 0
        For Each row As DataGridViewRow In dgIntervals.Rows
            If row.IsNewRow Then Continue For
            If Not IsDate(row.Cells(0).Value) Or Not IsDate(row.Cells(1).Value) Then
                MessageBox.Show("Please enter date values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            bands += 1
        Next
        If bands = 0 Then
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not chkCount.Checked And Not chkPercentage.Checked Then
            MessageBox.Show("Please select Count and/or Percentage", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If lstGrpSelFlds.CheckedItems.Contains(cboFieldToStratify.Text) Then
            MessageBox.Show("Cannot Group by field " + cboFieldToStratify.Text + "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EmptyGlobalVariables()
        gLowerBound.Clear()
        gUpperBound.Clear()
        For Each row As DataGridViewRow In dgIntervals.Rows
            If row.IsNewRow Then Continue For
            gLowerBound.Add(Format(CDate(row.Cells(0).Value), "yyyy-MM-dd"))
            gUpperBound.Add(Format(CDate(row.Cells(1).Value), "yyyy-MM-dd"))
        Next
        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
        gReSecFld = If(cboFieldToTotal.SelectedIndex <= 0, Nothing, "[" & cboFieldToTotal.Text & "]")
        gRePeriodType = cboPeriodType.Text
        gReIncrVal = txtIncrementValue.Text
        Stratify_CountStatus = If(chkCount.Checked, "True", "False")
        Stratify_PercentageStatus = If(chkPercentage.Checked, "True", "False")
        If Trim(txtCondition.Text) = "" Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        Else
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        AddGroupByFieldsPost(lstGrpSelFlds)
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgRePeriodType = gRePeriodType
        ALgReIncrVal = gReIncrVal
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "SDate"
        ALgRechkFunc = "SDate"
        Close()
        GFName = "SDate"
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
        End Try
        report.Dispose()
    End Sub

End Class
