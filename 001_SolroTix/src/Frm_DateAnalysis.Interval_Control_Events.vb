' Handles the interval controls of a date stratification form in an Excel add-in. The user either
' auto-fills date ranges from a minimum date, maximum date, period type and step, or switches the
' grid to hand-entered ranges. Auto-fill uses grid columns 0 and 1, and free mode uses columns 2
' and 3; each mode's handler toggles which inputs are enabled. Changing the period type clears the
' grid and sets a default step, which the fill button then reads. Option Compare Text makes string
' tests here case-insensitive, including the Select Case matches on period names.
Option Compare Text
Partial Public Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()
        ' The host Excel application's alerts and screen updating are switched back on after the
        ' form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Help opens only when Svr_sCAAT_Active is False, and eCAAT_BI_SelectState picks which
        ' help file is used; both branches open the same topic.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DateStratum.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DateStratum.html")
            End If
        End If
    End Sub

    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click

        Dim intCounter As Integer
        Try
            ' The TextChanged handler blanks non-numeric text, so a bad entry reaches this check
            ' as empty and gets this prompt.
            If ((Me.txtResultIncVal.Text = vbNullString) Or (Len(Me.txtResultIncVal.Text.Trim) = 0)) Then
                MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            intCounter = 0

            Me.dgIntervals.AllowUserToAddRows = True
            ' Only these four names are matched (note "Year", singular); any other text leaves
            ' intStr with whatever value it already held.
            Select Case Me.cboDateStratPeriodType.Text

                Case "Days"
                    intStr = DateInterval.Day

                Case "Weeks"
                    intStr = DateInterval.WeekOfYear

                Case "Months"
                    intStr = DateInterval.Month

                Case "Year"
                    intStr = DateInterval.Year

            End Select
            Me.dgIntervals.Rows.Clear()
            Dim currentdate1, currentdate2, dtStartVal, dtEndVal, outdate As Date
            Dim intInc As Integer
            Dim rr As Integer
            Dim outValue As Object
            Dim rint As Integer
            currentdate1 = Me.DateStratMinVal.Value

            dtStartVal = Me.DateStratMinVal.Value
            dtEndVal = Me.DateStratMaxVal.Value


            intInc = CInt(Me.txtResultIncVal.Text)
            Dim intMyIntervalType As DateInterval
            intMyIntervalType = DateInterval.Day
            ' Each pass adds a row starting one day after the previous row's end and ending one
            ' day before the next step. For example, 1 Jan 2024 to 31 Mar 2024 in Months with step
            ' 1 gives 1 Jan–31 Jan, 1 Feb–29 Feb and 1 Mar–31 Mar, after which the start is 1 Apr
            ' and the loop stops.
            Do While dtStartVal <= dtEndVal
                rint = Me.dgIntervals.Rows.Add()
                rr = rint
                intCounter = intCounter + 1
                ' The grid is cleared and nothing is kept once a tenth row is added: the result
                ' form has nine strata tabs. This cap also ends the loop when a zero or negative
                ' step never moves the start past the maximum.
                If intCounter >= 10 Then
                    Me.dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 9 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                dtStartVal = DateAdd(intStr, Val(intInc), dtStartVal)
                If (rr = 0) Then
                    Me.dgIntervals.Rows(rr).Cells(0).Value = currentdate1.ToString("dd MMMM yyyy")
                Else
                    ' The previous end is read back from the cell's text, so CDate must parse the
                    ' "dd MMMM yyyy" string in the current culture.
                    outValue = Me.dgIntervals.Rows(rr - 1).Cells(1).Value
                    outdate = DateAdd(intMyIntervalType, 1, CDate(outValue))
                    Me.dgIntervals.Rows(rr).Cells(0).Value = outdate.ToString("dd MMMM yyyy")
                End If
                Try
                    ' Round-tripping through the date string drops any time of day before one day
                    ' is subtracted; if parsing fails, currentdate2 keeps its value from the
                    ' previous pass.
                    currentdate2 = CDate(dtStartVal.ToString("dd MMMM yyyy"))
                    currentdate2 = currentdate2.AddDays(-1)
                Catch ex As Exception

                End Try
                Me.dgIntervals.Rows(rr).Cells(1).Value = currentdate2.ToString("dd MMMM yyyy")
            Loop
            ' The last row's end is replaced with the maximum, so the final range stops there
            ' rather than at a whole step. With a maximum of 15 Mar in the example above, the
            ' third row becomes 1 Mar–15 Mar.
            Me.dgIntervals.Rows(rr).Cells(1).Value = dtEndVal.ToString("dd MMMM yyyy")
        Catch ex As Exception
            ' Any failure in the fill, such as an increment too large for CInt, ends here with
            ' this generic message.
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        Me.dgIntervals.Rows.Clear()
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Me.Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Me.Lst_SelInputFld)
        Else
            UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged

        ' In auto-fill mode the grid is read-only and filled only by the fill button; the column
        ' changes sit in a Try so that a missing column is ignored.
        If radioAutoFill.Checked = True Then
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.Enabled = True
            dgIntervals.Enabled = True
            dgIntervals.Enabled = True
            cboDateStratPeriodType.Enabled = True
            Me.dgIntervals.Rows.Clear()
            buttonFill.Enabled = True
            DateStratMaxVal.Enabled = True
            DateStratMinVal.Enabled = True
            txtResultIncVal.Enabled = True
            Me.dgIntervals.ReadOnly = True

            Try
                dgIntervals.Columns(0).Visible = True
                dgIntervals.Columns(1).Visible = True
                dgIntervals.Columns(2).Visible = False
                dgIntervals.Columns(3).Visible = False
            Catch
            End Try
            Label11.Text = "STEP 3:"

        End If

    End Sub

    Private Sub cboDateStratPeriodType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDateStratPeriodType.SelectedIndexChanged
        ' Any existing ranges are discarded, and the step gets a default of 30 for Days or 1 for
        ' the other periods.
        Me.dgIntervals.Rows.Clear()
        Me.txtResultIncVal.Text = vbNullString
        Dim ss As String
        ss = Me.cboDateStratPeriodType.SelectedItem.ToString
        Select Case ss

            Case "Days"
                Me.txtResultIncVal.Text = "30"

            Case "Weeks"
                Me.txtResultIncVal.Text = "1"
            Case "Months"

                Me.txtResultIncVal.Text = "1"

            Case "Year"
                Me.txtResultIncVal.Text = "1"

        End Select
    End Sub

    Private Sub radioFreeIntervals_Click(sender As Object, e As EventArgs) Handles radioFreeIntervals.Click
        ' Free mode disables the auto-fill inputs, makes the grid editable and shows columns 2 and
        ' 3 at 400 pixels each.
        If radioFreeIntervals.Checked = True Then
            Me.dgIntervals.Rows.Clear()
            cboDateStratPeriodType.Enabled = False
            txtResultIncVal.Enabled = False
            DateStratMaxVal.Enabled = False
            DateStratMinVal.Enabled = False
            buttonFill.Enabled = False
            Me.dgIntervals.Rows.Clear()
            Me.dgIntervals.ReadOnly = False
            Label11.Text = "(CUSTOMIZE)"
            If (dgIntervals.RowCount - 1 = 50) Then
                MessageBox.Show("Stratums should not exceed more than 100", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dgIntervals.EditMode = DataGridViewEditMode.EditProgrammatically
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            Dim intRow As Integer
            intRow = Me.dgIntervals.Rows.Add
            Me.dgIntervals.Columns(0).Visible = False
            Me.dgIntervals.Columns(1).Visible = False
            Me.dgIntervals.Columns(2).Visible = True
            Me.dgIntervals.Columns(3).Visible = True

            Me.dgIntervals.Columns(2).Width = 400
            Me.dgIntervals.Columns(3).Width = 400
            ' The grid is cleared again after the layout changes, so it starts with exactly one
            ' row whose start and end cells both hold the minimum date's text.
            Me.dgIntervals.Rows.Clear()
            Dim intR As Integer
            intR = dgIntervals.Rows.Count
            Me.dgIntervals.AllowUserToAddRows = True
            intRow = Me.dgIntervals.Rows.Add
            dgIntervals.Rows(intRow).Cells(2).Value = DateStratMinVal.Text
            dgIntervals.Rows(intRow).Cells(3).Value = DateStratMinVal.Text
        End If

    End Sub

    Private Sub txtResultIncVal_TextChanged(sender As Object, e As EventArgs) Handles txtResultIncVal.TextChanged
        ' IsNumeric also accepts decimal text such as "1.5"; CInt in the fill handler then rounds
        ' it (to 2).
        If IsNumeric(txtResultIncVal.Text) Then
        Else
            txtResultIncVal.Text = ""

        End If

    End Sub

    Private Sub OptAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        ' Choosing all rows disables the range boxes, so their values are left as they were.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both spinners are capped at gCFTotalRows, and the range defaults to the full span from 1
        ' to that total.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FrmAnl As New FrmAnaliticalFilter
        FrmAnl.ShowDialog()

        ' The filter text is read from gSoAPAnalyticalFilter after the modal dialog returns,
        ' whichever way the dialog was closed.
        Me.txtCondition.Text = gSoAPAnalyticalFilter
        FrmAnl.Dispose()

    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' CheckedChanged also fires when the option is cleared, so the location dialog opens only
        ' on the checked transition.
        If Me.Rb_ExcelSheet.Checked = True Then
            Dim frmFile As New Frm_ExcelSheet_Location
            frmFile.ShowDialog()
            frmFile.Dispose()
        ElseIf Me.Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using fqt As New Frm_TipOftheDay
            fqt.ShowDialog()
        End Using
    End Sub


End Class
