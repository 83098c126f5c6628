' Collects the settings for turning rows into columns and stores them in shared variables that
' other code reads once the form closes. Load fills every combo box and checked list from
' gCFOrderFields, keeping only the fields found in gCFAllFields, gCFStr or gCFNum, and puts a
' placeholder entry at index 0 of each combo box. OK first resets the shared variables, then runs
' the checks in a fixed order, then copies the choices across. Cancel only closes the form and
' turns the host application's alerts and screen updating back on.
Option Compare Text

Public Class Frm_TransposeRowsToColumns
    Private Sub Frm_TransposeRowsToColumns_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each of the three fill blocks has its own Try, so a failure while filling one set of
            ' controls does not stop the next set from loading.
            Cbo_SelectColumn4RowWise.Items.Clear()
            Chlb_SelectColumns2Compare.Items.Clear()

            ' The placeholder text must match the string that Btn_OK_Click compares against,
            ' because that comparison is how an unchosen base column is detected.
            Cbo_SelectColumn4RowWise.Items.Add("--Please select base column--")
            '--------------------------------------------------------------------------
            For i As Integer = 0 To (gCFOrderFields.Count - 1) Step 1
                ' List order comes from gCFOrderFields and membership comes from gCFAllFields. For
                ' example, order A, B, C with only C and A in the set gives A then C. The same
                ' field goes into both the combo box and the comparison list, so the user can pick
                ' it in both.
                If gCFAllFields.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_SelectColumn4RowWise.Items.Add(gCFOrderFields(i))
                    Chlb_SelectColumns2Compare.Items.Add(gCFOrderFields(i))
                End If
            Next
            '--------------------------------------------------------------------------
            Cbo_SelectColumn4RowWise.SelectedIndex = 0
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            Cbo_GroupBy.Items.Clear()
            '--------------------------------------------------------------------------
            Cbo_GroupBy.Items.Add("--Please Select Group By Column--")
            '--------------------------------------------------------------------------------
            For i As Integer = 0 To (gCFOrderFields.Count - 1) Step 1
                ' Only fields in gCFStr are offered for grouping, and the box stays disabled until
                ' Chk_GroupBy is checked.
                If gCFStr.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_GroupBy.Items.Add(gCFOrderFields(i))
                End If
            Next
            Cbo_GroupBy.SelectedIndex = 0
        Catch ex As Exception
        End Try
        '---------------------------------------------------------------------------------
        Try
            Chlb_SelectNumericFlds.Items.Clear()
            Cbo_BaseColumnToTranspose.Items.Clear()

            Cbo_BaseColumnToTranspose.Items.Add("--Please select base column to transpose--")
            '--------------------------------------------------------------------------
            For i As Integer = 0 To (gCFOrderFields.Count - 1) Step 1
                ' Each field in gCFNum feeds both the numeric checklist and the combo box for the
                ' base column to transpose.
                If gCFNum.Contains(gCFOrderFields(i).ToString) = True Then
                    Chlb_SelectNumericFlds.Items.Add(gCFOrderFields(i))
                    Cbo_BaseColumnToTranspose.Items.Add(gCFOrderFields(i))
                End If
            Next
            '--------------------------------------------------------------------------
            Cbo_BaseColumnToTranspose.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' The ElseIf branch covers the only other Boolean value, so every toggle either checks or
        ' unchecks the whole comparison list.
        If (Chk_SelectAll.Checked = True) Then
            SelectAll(Chlb_SelectColumns2Compare)
        ElseIf (Chk_SelectAll.Checked = False) Then
            UnSelectAll(Chlb_SelectColumns2Compare)
        End If
    End Sub

    Private Sub Chk_SelectAll4NumericFld_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll4NumericFld.CheckedChanged
        If (Chk_SelectAll4NumericFld.Checked = True) Then
            SelectAll(Chlb_SelectNumericFlds)
        ElseIf (Chk_SelectAll4NumericFld.Checked = False) Then
            UnSelectAll(Chlb_SelectNumericFlds)
        End If
    End Sub
    '------------------------------------------------------------------------------------
    Private Sub Chk_GroupBy_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_GroupBy.CheckedChanged
        ' Enabled simply follows the checkbox, and Btn_OK_Click reads the combo box only while the
        ' box is checked.
        If (Chk_GroupBy.Checked = True) Then
            Cbo_GroupBy.Enabled = True
        ElseIf (Chk_GroupBy.Checked = False) Then
            Cbo_GroupBy.Enabled = False
        End If
    End Sub
    '-----------------------------------------------------------------------------------
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' The reset comes before any check. A validation failure that exits early leaves these
        ' empty or Nothing, not holding the choices from an earlier run.
        TransposeRows2Columns_BaseColumn = Nothing
        TransposeRows2Columns_AryNumericColumnToTranspose.Clear()
        TransposeRows2Columns_BaseCol4NumericColumns = Nothing
        TransposeRows2Columns_Ary_CriteriaToTranspose.Clear()
        TransposeRows2Columns_GroupBy = Nothing
        '-------------------------------------------------------------------------------
        Try
            ' The Option Compare Text setting makes this comparison case-insensitive. If nothing
            ' is selected, ToString throws, the empty Catch swallows the error, and the next check
            ' still runs.
            If (Cbo_SelectColumn4RowWise.SelectedItem.ToString() = "--Please select base column--") Then
                MessageBox.Show("Please select base column.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            ' Any check that fails shows a message and exits with the form still open, so the user
            ' can correct the choice and press OK again.
            If (Chlb_SelectNumericFlds.CheckedItems.Count = 0) Then
                MessageBox.Show("Please select atleast one column from columns to transpose option.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            If (Cbo_BaseColumnToTranspose.SelectedItem.ToString() = "--Please select base column to transpose--") Then
                MessageBox.Show("Please select base column to transpose.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            If (Chlb_SelectColumns2Compare.CheckedItems.Count = 0) Then
                MessageBox.Show("Please select atleast one column from column(s) with criteria to transpose option.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            ' The group-by choice is checked only when grouping is on; an unchecked box skips the
            ' check entirely.
            If (Chk_GroupBy.Checked = True) Then
                If (Cbo_GroupBy.SelectedItem.ToString() = "--Please Select Group By Column--") Then
                    MessageBox.Show("Please select group by column to perform this function.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        '-------------------------------------------------------------------------------
        Try
            ' The choices are copied only after every check has passed, in the same order they
            ' were checked.
            TransposeRows2Columns_BaseColumn = Cbo_SelectColumn4RowWise.SelectedItem.ToString()
            '-------------------(".")----------------------------(".")---------------
            For i As Integer = 0 To (Chlb_SelectNumericFlds.CheckedItems.Count - 1) Step 1
                Dim sbol As String = ""
                sbol = Chlb_SelectNumericFlds.CheckedItems(i).ToString
                TransposeRows2Columns_AryNumericColumnToTranspose.Add(sbol)
            Next
            TransposeRows2Columns_BaseCol4NumericColumns = Cbo_BaseColumnToTranspose.SelectedItem.ToString()
            '-------------------(".")----------------------------(".")---------------
            For i As Integer = 0 To (Chlb_SelectColumns2Compare.CheckedItems.Count - 1) Step 1
                Dim sbol As String = ""
                sbol = Chlb_SelectColumns2Compare.CheckedItems(i).ToString
                TransposeRows2Columns_Ary_CriteriaToTranspose.Add(sbol)
            Next
            ' When grouping is off, TransposeRows2Columns_GroupBy keeps the Nothing it was given
            ' at the reset.
            If (Chk_GroupBy.Checked = True) Then TransposeRows2Columns_GroupBy = Cbo_GroupBy.SelectedItem.ToString()
        Catch ex As Exception
        End Try
        '------------------------------------------------------------------------------------------
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel sets both host-application flags to True, which OK does not do. The shared
        ' selection variables are not reset here, so they keep whatever they last held.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
