Option Compare Text

''' <summary>
''' Aging (Periodicity): groups and totals the records by their age in days on an aging date,
''' over the given aging intervals (e.g. 0,30,60,90), as a summary per period or as the detail
''' rows, through the shared Ageingg query (GFName "Aging").
''' </summary>
Public Class FrmAging

    Private Sub FrmAging_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Aging"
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
            Lst_SelInputFld.Items.Add(fld, True)
        Next
        cboDateField.SelectedIndex = 0
        cboAmountField.SelectedIndex = 0
        dtpAgingDate.Value = Date.Today
        rbSummary.Checked = True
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
        ' The intervals must be whole numbers of days in rising order, e.g. "0,30,60,90".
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
        If rbDetails.Checked And Lst_SelInputFld.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the fields to display", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If lstGrpSelFlds.CheckedItems.Contains(cboDateField.Text) Then
            MessageBox.Show("Cannot Group By Field " & cboDateField.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EmptyGlobalVariables()
        gReFirstFld = "[" & cboDateField.Text & "]"
        gReSecFld = "[" & cboAmountField.Text & "]"
        gReIncrVal = Format(dtpAgingDate.Value, "yyyy-MM-dd")
        gRePeriodType = String.Join(",", periods)
        gReintFld = If(rbDetails.Checked, "Details", "Summary")
        gRESelFld_ToDis = New ArrayList
        For Each fld In Lst_SelInputFld.CheckedItems
            gRESelFld_ToDis.Add("[" & fld.ToString & "]")
        Next
        SetCondition(txtCondition.Text)
        AddGroupByFieldsPost(lstGrpSelFlds)
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReIncrVal = gReIncrVal
        ALgRePeriodType = gRePeriodType
        ALgReintFld = gReintFld
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "Aging"
        ALgRechkFunc = "Aging"
        Close()
        ShowResult("Aging")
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
