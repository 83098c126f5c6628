' Collects the choices for moving row values into columns, checks them, and stores them in the
' shared TransposeRows2Columns_ values that ResultFormShared.TransposeRowsToColumns reads. OK
' first clears those values, returns early on the first failed check, copies the selections, then
' closes the form and runs the transposition and the empty-column cleanup on the active sheet.
' Screen updating is off during that work and turned back on afterwards. Cancel only closes the
' form and turns Excel alerts and screen updating back on.
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms
Imports WinCERStrings1
Imports WINCER_GRD.Column
Imports WINCER_GRD.Row
Imports WINCER_GRD.Cell
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ColumnarDetails
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click

        ' Closing first and then resetting the flags means Excel is left with alerts and redraws
        ' enabled, whatever state earlier code left them in.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objTipDialog As New Frm_TipOftheDay
            objTipDialog.ShowDialog()
        End Using
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Any failure while opening the help topic is ignored, so Help never raises an error to
        ' the user.
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ColumnarDetails.html")

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EmptyColumns()

        Dim column As Long

        Dim i As Long

        Try

            column = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


            ' Walks from the last used column down to column 1, so deleting a column never shifts
            ' a column that is still to be checked; with 5 used columns and column 3 deleted,
            ' columns 4 and 5 were already handled.
            For i = column To 1 Step -1

                ' A count of 1 with a filled row 1 means the column holds only its header, so it
                ' is removed; a column that is fully blank (count 0) is kept.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then

                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete

                    End If

                End If

            Next


        Catch ex As Exception

        End Try


    End Sub

    Private Sub Chk_TransposeColToDisplays_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TransposeColToDisplays.CheckedChanged
        ' The dialog opens modally only when the box becomes checked; unchecking does nothing.
        If (Chk_TransposeColToDisplays.Checked = True) Then
            Dim objTransposeColToDisplays As New Frm_TransposeColumnsToDisplay
            objTransposeColToDisplays.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Checks and takes the choices (as Frm_TransposeRowsToColumns does) and transposes the values
    ''' of the active sheet to columns.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Clearing the shared choices first means an early exit below leaves none of the previous
        ' run's selections behind.
        TransposeRows2Columns_BaseColumn = Nothing
        TransposeRows2Columns_AryNumericColumnToTranspose.Clear()
        TransposeRows2Columns_BaseCol4NumericColumns = Nothing
        TransposeRows2Columns_Ary_CriteriaToTranspose.Clear()
        TransposeRows2Columns_GroupBy = Nothing
        Try
            ' The checks run in dialog order, and each one stops at the first missing choice
            ' before anything is stored.
            If (Cbo_SelectColumn4RowWise.SelectedItem.ToString() = "--Please select base column--") Then
                MessageBox.Show("Please select base column.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If (Chlb_SelectNumericFlds.CheckedItems.Count = 0) Then
                MessageBox.Show("Please select atleast one column from columns to transpose option.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If (Cbo_BaseColumnToTranspose.SelectedItem.ToString() = "--Please select base column to transpose--") Then
                MessageBox.Show("Please select base column to transpose.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If (Chlb_SelectColumns2Compare.CheckedItems.Count = 0) Then
                MessageBox.Show("Please select atleast one column from column(s) with criteria to transpose option.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If (Chk_GroupBy.Checked = True) Then
                If (Cbo_GroupBy.SelectedItem.ToString() = "--Please Select Group By Column--") Then
                    MessageBox.Show("Please select group by column to perform this function.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            TransposeRows2Columns_BaseColumn = Cbo_SelectColumn4RowWise.SelectedItem.ToString()
            ' Checked items are copied in their list order, and the transposition receives them in
            ' that order.
            For i As Integer = 0 To (Chlb_SelectNumericFlds.CheckedItems.Count - 1) Step 1
                Dim sbol As String = ""
                sbol = Chlb_SelectNumericFlds.CheckedItems(i).ToString
                TransposeRows2Columns_AryNumericColumnToTranspose.Add(sbol)
            Next
            TransposeRows2Columns_BaseCol4NumericColumns = Cbo_BaseColumnToTranspose.SelectedItem.ToString()
            For i As Integer = 0 To (Chlb_SelectColumns2Compare.CheckedItems.Count - 1) Step 1
                Dim sbol As String = ""
                sbol = Chlb_SelectColumns2Compare.CheckedItems(i).ToString
                TransposeRows2Columns_Ary_CriteriaToTranspose.Add(sbol)
            Next
            ' Without the Group By box checked, the group-by value stays Nothing from the reset
            ' above.
            If (Chk_GroupBy.Checked = True) Then TransposeRows2Columns_GroupBy = Cbo_GroupBy.SelectedItem.ToString()
        Catch ex As Exception
        End Try
        ' The form closes before the sheet work starts, so its state is no longer needed and only
        ' the stored values drive the transposition.
        Me.Close()
        ' The choices are applied to the active sheet at once: one row per base value, its rows side
        ' by side, then the transposed columns that stayed empty are dropped.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' An error from the transposition is shown as a message, and the cleanup step is skipped;
        ' EmptyColumns catches its own errors, so none of them reach here.
        Try
            ResultFormShared.TransposeRowsToColumns()
            EmptyColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Redraws come back on whether or not the transposition failed.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
