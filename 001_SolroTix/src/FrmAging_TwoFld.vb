Option Compare Text

''' <summary>
''' Aging - Two Fields: computes the difference in days between two date fields of each record
''' and stratifies that difference on the intervals of the grid, with count, sum and percentages
''' per stratum, through the shared Aging_TwoFld query (GFName "Aging_TwoFld"). The difference is
''' written to a helper column that the query reads from a saved copy; the column is removed
''' from the sheet afterwards.
''' </summary>
Public Class FrmAging_TwoFld

    Private Const DiffColumn As String = "Compute_DateDiff"

    Private Sub FrmAging_TwoFld_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Aging - Two Fields"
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
            cboFirstDate.Items.Add(fld)
            cboSecondDate.Items.Add(fld)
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
        cboFirstDate.SelectedIndex = 0
        cboSecondDate.SelectedIndex = If(cboSecondDate.Items.Count > 1, 1, 0)
        cboAmountField.SelectedIndex = 0
    End Sub

    ''' <summary>Fills day bands of the given width up to the given maximum, e.g. 0-29, 30-59.</summary>
    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        dgIntervals.Rows.Clear()
        Dim stepVal As Long = CLng(Val(txtIncrementValue.Text)), maxVal As Long = CLng(Val(txtMaxValue.Text))
        If stepVal <= 0 Or maxVal <= 0 Then
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        For lower As Long = 0 To maxVal Step stepVal
            If dgIntervals.Rows.Count > 100 Then
                dgIntervals.Rows.Clear()
                MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dgIntervals.Rows.Add(lower, Math.Min(lower + stepVal - 1, maxVal))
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
        If cboFirstDate.Text = cboSecondDate.Text Then
            MessageBox.Show("Please select two different date fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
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
            MessageBox.Show("Please Provide Aging Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
        gReFirstFld = "[" & DiffColumn & "]"
        gReSecFld = "[" & cboAmountField.Text & "]"
        gReMaxVal1 = cboFirstDate.Text
        gReMinVal1 = cboSecondDate.Text
        SetCondition(txtCondition.Text)
        AddGroupByFieldsPost(lstGrpSelFlds)
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReRngFrom = gReMaxVal1
        ALgReRngTo = gReMinVal1
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "Aging_TwoFld"
        ALgRechkFunc = "Aging_TwoFld"
        Close()

        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim savedSource As String = s
        Dim diffCol As Integer = 0
        Dim copyPath As String = Nothing
        Try
            diffCol = AddDifferenceColumn(sheet, cboFirstDate.Text, cboSecondDate.Text)
            ' The query reads a saved workbook, so a copy holding the helper column is saved and read.
            copyPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "eCAAT_Aging_TwoFld_" & Guid.NewGuid().ToString("N") & ".xlsx")
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(copyPath)
            s = copyPath
            ShowResult("Aging_TwoFld")
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            s = savedSource
            If diffCol > 0 Then sheet.Columns(diffCol).Delete()
            Try
                If copyPath IsNot Nothing Then System.IO.File.Delete(copyPath)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes the absolute difference in days between the two date columns into a new column
    ''' after the used range, headed Compute_DateDiff; a row with a blank date gets a blank.
    ''' Returns the column number.
    ''' </summary>
    Private Function AddDifferenceColumn(ByVal sheet As Object, ByVal firstField As String, ByVal secondField As String) As Integer
        Dim lastCol As Integer = sheet.UsedRange.Columns.Count
        Dim lastRow As Integer = sheet.UsedRange.Rows.Count
        Dim firstCol As Integer = 0, secondCol As Integer = 0
        For c As Integer = 1 To lastCol
            Dim header As String = CStr(sheet.Cells(1, c).Value)
            If header = firstField And firstCol = 0 Then firstCol = c
            If header = secondField And secondCol = 0 Then secondCol = c
        Next
        If firstCol = 0 Or secondCol = 0 Then Throw New InvalidOperationException("Date field not found in row 1")
        Dim newCol As Integer = lastCol + 1
        sheet.Cells(1, newCol).Value = DiffColumn
        For r As Integer = 2 To lastRow
            Dim v1 As Object = sheet.Cells(r, firstCol).Value
            Dim v2 As Object = sheet.Cells(r, secondCol).Value
            If IsDate(v1) And IsDate(v2) Then
                sheet.Cells(r, newCol).Value = Math.Abs(DateDiff(DateInterval.Day, CDate(v1), CDate(v2)))
            Else
                sheet.Cells(r, newCol).Value = ""
            End If
        Next
        Return newCol
    End Function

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
