' Handles the events of an aging-analysis form hosted in an Office add-in. Picking a date field
' queries that field's minimum and maximum from the working table; these seed the date pickers and
' the day span used as the interval maximum. Interval values are kept either in a combo box, where
' entries are de-duplicated and re-sorted numerically, or as rows in the intervals grid, filled
' automatically from minimum, maximum and increment or typed in freely. Option Compare Text makes
' string comparisons such as the duplicate checks case-insensitive. Results pass to other code
' through shared globals such as the filter text, total row count and lower-bound list.
Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Frm_AgingAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        ' Clears the modified flag before closing, then turns host alerts and screen updating back
        ' on so they are on whenever the form is cancelled.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        ' Help opens only outside server mode; when both edition flags are set, the BI help file
        ' wins over the Pro one.
        If (Not Svr_sCAAT_Active) Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AgingAnalysis.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MISAging.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AgingAnalysis.html")
            End If
        End If
    End Sub

    Private Sub cmbAgFld_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAgFld.SelectedIndexChanged
        DataConn()
        Dim strQry As String = Nothing
        Dim strQry1 As String = Nothing
        Dim intDiff As Integer
        If (Not Svr_sCAAT_Active) Then
            ' Any "]" in the field or table name is doubled, so the name stays inside its
            ' bracketed identifier. Each query's answer comes back through the shared resultqry.
            ' In server mode both strings stay Nothing, IsDate fails and no control changes.
            DataExecution(s, "select min([" & Replace(CStr(sender.text), "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            strQry = resultqry
            DataExecution(s, "select max([" & Replace(CStr(sender.text), "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            strQry1 = resultqry
        End If
        ' The maximum date fills both the upper picker and the aging date.
        If IsDate(strQry) Then txtAgMin.Value = CDate(strQry)
        If IsDate(strQry1) Then txtAgMax.Value = CDate(strQry1)
        If IsDate(strQry1) Then AgingDate.Value = CDate(strQry1)
        If IsDate(strQry) AndAlso IsDate(strQry1) Then
            ' The whole-day span becomes the interval maximum; a minimum and maximum 59 days apart
            ' put 59 in txtResultMaxValue.
            intDiff = DateDiff(DateInterval.Day, CDate(strQry), CDate(strQry1))
            txtResultMaxValue.Text = intDiff
        End If
    End Sub

    Private Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click

        ' Entries longer than five characters are rejected before any list change.
        If Len(cboAgingInt.Text) > 5 Then
            MessageBox.Show("Please enter a lesser value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' With an empty list the first value is added here, so the search below finds it as a
        ' duplicate and only clears the text.
        If cboAgingInt.Items.Count = 0 AndAlso cboAgingInt.Text <> "" Then
            cboAgingInt.Items.Add(cboAgingInt.Text)
        End If
        Dim boolvar As Boolean
        Dim cnt1 As Integer
        Dim oCbo As ComboBox = cboAgingInt
        With oCbo
            If .Text <> "" Then
                ' Linear search for the typed text. Because Option Compare Text is in force, the
                ' match ignores case.
                While boolvar = False And cnt1 <> cboAgingInt.Items.Count
                    If .Text = .Items(cnt1).ToString() Then
                        boolvar = True
                    End If
                    cnt1 = cnt1 + 1
                End While
                If boolvar = True Then
                    .Text = ""
                Else
                    .Items.Add(.Text)
                    .Text = ""
                End If
            Else
                MessageBox.Show("Please Enter Interval Value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            cboAgingInt.Focus()
        End With
        ' Runs after every add attempt, including rejected duplicates, so the list is always in
        ' numeric order.
        ComboSort()
    End Sub

    Private Sub ComboSort()
        ' An empty list gives a zero-length array and both loops are skipped. Each item goes
        ' through CInt, so a non-numeric item throws, and 2.5 becomes 2 because CInt rounds halves
        ' to even.
        Dim ids(cboAgingInt.Items.Count - 1) As Integer
        Dim index As Integer
        For index = 0 To cboAgingInt.Items.Count - 1
            ids(index) = CInt(cboAgingInt.Items(index))
        Next

        ' An integer sort puts 10 after 9; sorting the items as text would place it between 1 and
        ' 2.
        Array.Sort(ids)
        cboAgingInt.Items.Clear()

        For index = 0 To ids.Length - 1

            cboAgingInt.Items.Add(ids(index))
        Next

    End Sub

    Private Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        Dim oCbo As ComboBox = cboAgingInt
        Dim boolvar As Boolean
        Dim cnt1 As Integer
        With oCbo
            If .Text <> "" Then
                ' Exit While leaves cnt1 on the matching index, which RemoveAt needs. If nothing
                ' matches, the list is left unchanged without a message.
                While boolvar = False And cnt1 <> cboAgingInt.Items.Count
                    If .Text = .Items(cnt1).ToString() Then
                        boolvar = True
                        Exit While
                    End If
                    cnt1 = cnt1 + 1

                End While
                If boolvar = True Then
                    .Items.RemoveAt(cnt1)
                    .Text = ""
                End If
            Else
                MessageBox.Show("Please Enter Interval Number to Remove from the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            cboAgingInt.Focus()
        End With
    End Sub

    Private Sub cboAgingInt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAgingInt.TextChanged
        ' Typing any non-numeric character clears the whole box; a numeric value is reassigned
        ' unchanged.
        If IsNumeric(cboAgingInt.Text) Then
            cboAgingInt.Text = cboAgingInt.Text
        Else
            cboAgingInt.Text = ""
        End If
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FAGE As New FrmAnaliticalFilter
        FAGE.ShowDialog()
        ' The filter dialog leaves its result in the global gSoAPAnalyticalFilter, read only after
        ' ShowDialog returns.
        txtCondition.Text = gSoAPAnalyticalFilter
        FAGE.Dispose()
    End Sub

    Private Sub OptAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both bounds are capped at the shared total row count, and the range starts as the full
        ' span from 1 to that total.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        If IsNumeric(txtResultIncrementValue.Text) Then
        Else
            txtResultIncrementValue.Text = ""
        End If
    End Sub

    Private Sub dgIntervals_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgIntervals.CellContentClick
        If IsNumeric(dgIntervals.Text) Then
        Else
            dgIntervals.Text = ""
        End If
    End Sub

    Private Sub dgIntervals_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgIntervals.CellParsing
        If Not IsNumeric(e.ToString) Then e.Value = Nothing
    End Sub

    Private Sub dgIntervals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgIntervals.KeyPress
        If IsNumeric(dgIntervals.Text) Then
        Else
            dgIntervals.Text = " "
        End If
    End Sub

    Private Sub buttonFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Dim i As Integer
        Dim stratumCount As Integer
        Dim RCount As Integer
        Dim rowno As Integer
        Dim maxval As Integer
        Dim minval As Integer
        ' An increment is required before any rows are cleared.
        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            i = 0
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()
            ' Non-numeric text in these boxes throws here, which lands in the Catch and its
            ' "Please set Stratums" message.
            minval = txtResultMinValue.Text
            maxval = txtResultMaxValue.Text

            Dim Max As Integer
            Dim Min As Integer
            Dim Inc As Integer
            ' Val reads only the leading numeric part of each box, so text like "10 days" yields
            ' 10.
            Min = Val(txtResultMinValue.Text)
            Max = Val(txtResultMaxValue.Text)
            Inc = Val(txtResultIncrementValue.Text)
            ' With Min 0, Max 35 and Inc 10, rows 0, 10, 20 and 30 are added, and the last is then
            ' overwritten with 35. An increment of 0 never advances i, so the 100-stratum cap ends
            ' the loop.
            For i = Min To Max Step Inc
                RCount = dgIntervals.Rows.Add
                rowno = RCount
                stratumCount = stratumCount + 1

                ' If the Result Value is decimal then decimal presentation will enable otherwise normal col will create.
                If stratumCount <= 100 Then
                    With dgIntervals
                        .Rows(rowno).Cells(0).Value = IIf(InStr(i, ".") > 0, Format(i, "###################0.00"), i)
                        ' Each value written to column 0 is also appended to the shared
                        ' gLowerBound list.
                        gLowerBound.Add(.Rows(rowno).Cells(0).Value)
                    End With
                Else
                    ' Going past 100 strata discards every row built so far and aborts.
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next i
            ' The last row takes the maximum so the final bound equals it even when the step does
            ' not land on it.
            dgIntervals.Rows(rowno).Cells(0).Value = maxval
        Catch
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub radioAutoFill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            buttonFill.Enabled = True
            ' Auto-fill mode makes the grid read-only and enables the min, max and increment
            ' inputs; rows come only from buttonFill.
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label9.Text = "STEP 4:"
        End If
    End Sub

    ''' <summary>
    ''' Free-interval mode reverses the auto-fill settings, and editing starts on the first
    ''' keystroke. It reacts to Click rather than CheckedChanged.
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
        If radioFreeInterval.Checked = True Then
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label9.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub buttonClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            ' The sheet-location dialog opens modally each time this option becomes checked and is
            ' disposed once it closes.
            Dim WorkSheet_Location As New Frm_ExcelSheet_Location
            WorkSheet_Location.ShowDialog()
            WorkSheet_Location.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog after it closes.
        Using FNew As New Frm_TipOftheDay
            FNew.ShowDialog()
        End Using
    End Sub
End Class
