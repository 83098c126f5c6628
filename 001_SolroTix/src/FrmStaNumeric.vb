Option Compare Text

''' <summary>
''' Stratify - Numeric: groups the values of one numeric field into the strata (lower/upper bound
''' pairs) of the interval grid and shows count, sum and percentages per stratum through the
''' shared NumericStratification query (GFName "SNumeric").
''' </summary>
Public Class FrmStaNumeric

    Private Sub FrmStaNumeric_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Stratify - Numeric"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
            MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFMoney
            cboFieldToStratify.Items.Add(fld) : cboFieldToTotal.Items.Add(fld)
        Next
        For Each fld In gCFNum
            cboFieldToStratify.Items.Add(fld) : cboFieldToTotal.Items.Add(fld)
        Next
        For Each fld In gCFAllFields
            lstGrpSelFlds.Items.Add(fld)
        Next
        cboFieldToTotal.SelectedIndex = 0
        cboFieldToStratify.SelectedIndex = 0
    End Sub

    ''' <summary>Proposes min, max and a step of a tenth of the range for the chosen field.</summary>
    Private Sub cboFieldToStratify_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFieldToStratify.SelectedIndexChanged
        dgIntervals.Rows.Clear()
        Try
            Dim ds As DataSet = FillDataset("Select Min([" & cboFieldToStratify.Text & "]), Max([" & cboFieldToStratify.Text & "]) From [" & tabname & "]", CommandType.Text)
            txtMinValue.Text = ds.Tables(0).Rows(0)(0).ToString
            txtMaxValue.Text = ds.Tables(0).Rows(0)(1).ToString
            txtIncrementValue.Text = Math.Round((Val(txtMaxValue.Text) - Val(txtMinValue.Text)) / 10).ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        dgIntervals.Rows.Clear()
        Dim minVal As Double = Val(txtMinValue.Text), maxVal As Double = Val(txtMaxValue.Text), stepVal As Double = Val(txtIncrementValue.Text)
        If stepVal <= 0 Or maxVal < minVal Then
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lower As Double = minVal
        While lower <= maxVal
            If dgIntervals.Rows.Count > 100 Then
                dgIntervals.Rows.Clear()
                MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Whole-number bands do not overlap: min 0, step 100 gives 0-99, 100-199, ...
            dgIntervals.Rows.Add(lower, Math.Min(lower + stepVal - 1, maxVal))
            lower += stepVal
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
            If Not IsNumeric(row.Cells(0).Value) Or Not IsNumeric(row.Cells(1).Value) Then
                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
            gLowerBound.Add(row.Cells(0).Value.ToString)
            gUpperBound.Add(row.Cells(1).Value.ToString)
        Next
        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
        gReSecFld = "[" & cboFieldToTotal.Text & "]"
        gReMinVal = txtMinValue.Text
        gReMaxVal = txtMaxValue.Text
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
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        ALgReIncrVal = gReIncrVal
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "SNumeric"
        ALgRechkFunc = "SNumeric"
        Close()
        GFName = "SNumeric"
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
