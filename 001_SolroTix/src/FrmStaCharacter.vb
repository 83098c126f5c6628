Option Compare Text

''' <summary>
''' Stratify - Character: groups the values of one character field by their first letter into the
''' letter ranges of the interval grid (a to z) and shows count, sum and percentages per stratum
''' through the shared CharacterStratification query (GFName "SCharacter").
''' </summary>
Public Class FrmStaCharacter

    Private Sub FrmStaCharacter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Stratify - Character"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFStr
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
        cboFieldToStratify.SelectedIndex = 0
        cboFieldToTotal.SelectedIndex = If(cboFieldToTotal.Items.Count > 1, 1, 0)
    End Sub

    ''' <summary>Fills letter bands of the given width, e.g. 5 gives a-e, f-j, ..., z-z.</summary>
    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        dgIntervals.Rows.Clear()
        Dim letters As ArrayList = LoadValuesToArrayList()
        Dim width As Integer = CInt(Val(txtIncrementValue.Text))
        If width <= 0 Then
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        For i As Integer = 0 To letters.Count - 1 Step width
            dgIntervals.Rows.Add(letters(i), letters(Math.Min(i + width - 1, letters.Count - 1)))
        Next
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
        Dim letters As ArrayList = LoadValuesToArrayList()
        Dim bands As Integer = 0
        For Each row As DataGridViewRow In dgIntervals.Rows
            If row.IsNewRow Then Continue For
            Dim lowerText As String = LCase(Trim(CStr(row.Cells(0).Value)))
            Dim upperText As String = LCase(Trim(CStr(row.Cells(1).Value)))
            If Not letters.Contains(lowerText) Or Not letters.Contains(upperText) OrElse letters.IndexOf(lowerText) > letters.IndexOf(upperText) Then
                MessageBox.Show("Please enter alphabets (a to z) for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
            gLowerBound.Add(LCase(Trim(CStr(row.Cells(0).Value))))
            gUpperBound.Add(LCase(Trim(CStr(row.Cells(1).Value))))
        Next
        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
        gReSecFld = If(cboFieldToTotal.SelectedIndex <= 0, Nothing, "[" & cboFieldToTotal.Text & "]")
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
        ALgReIncrVal = gReIncrVal
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "SCharacter"
        ALgRechkFunc = "SCharacter"
        Close()
        GFName = "SCharacter"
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
