' Drives range selection and layout switching for a text-import form inside an Excel add-in, and
' string comparisons in this file are case-insensitive. Two radio buttons pick a print-report or a
' bank-statement layout by docking and showing the matching group boxes. Entering either address
' box opens Excel's range picker and writes the picked address back without dollar signs. Entering
' the start box also loads column data for the active mode. The fill button checks both addresses,
' optionally merges cells and removes empty rows, converts the range to a table, and then re-adds
' the second tab to show it.
Option Compare Text

Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the grid for the checked mode is changed, and any exception is shown to the user
    ''' instead of being thrown.
    ''' </summary>
    Private Sub btn_DeleteUnwantedRows_Click(sender As Object, e As EventArgs) Handles btn_DeleteUnwantedRows.Click
        Try

            If rb_BankStatement.Checked Then
                For Each row As DataGridViewRow In dgv_BankStatementTemplateStructure.SelectedRows
                    dgv_BankStatementTemplateStructure.Rows.Remove(row)
                Next
            ElseIf rb_PrintReports.Checked Then
                For Each row As DataGridViewRow In dgv_FormatedData.SelectedRows
                    dgv_FormatedData.Rows.Remove(row)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Alerts and screen updating are switched on so the sheet stays visible while the user picks a
    ''' range. Column data then loads for whichever mode is checked.
    ''' </summary>
    Private Sub txt_CellAddress_Enter(sender As Object, e As EventArgs) Handles txt_CellAddress.Enter
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        StartingRangeData()
        Try
            If rb_PrintReports.Checked Then
                LoadExcelColumnData()
            ElseIf rb_BankStatement.Checked Then
                LoadExcelColumnData_BS()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Clearing the error provider removes the validation marker as soon as the user edits the
    ''' address.
    ''' </summary>
    Private Sub txt_CellAddress_TextChanged(sender As Object, e As EventArgs) Handles txt_CellAddress.TextChanged
        Me.ErrorProvider1.Clear()
    End Sub

    ''' <summary>
    ''' Unlike the start box, this handler turns alerts and screen updating back off after the pick
    ''' and loads no column data.
    ''' </summary>
    Private Sub txt_EndRow_Enter(sender As Object, e As EventArgs) Handles txt_EndRow.Enter
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndingRangeData()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
    End Sub

    Private Sub txt_EndRow_TextChanged(sender As Object, e As EventArgs) Handles txt_EndRow.TextChanged
        Me.ErrorProvider1.Clear()
    End Sub

    Sub StartingRangeData()
        Dim Getrange As Microsoft.Office.Interop.Excel.Range = Nothing
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' Type 8 asks Excel to return a Range. Cancelling returns False, which cannot be cast
            ' to Range, so the empty catch leaves Getrange as Nothing and the text box is left
            ' unchanged.
            Getrange = Globals.ThisAddIn.Application.InputBox("Please select the row address of headers of the transaction.", "SPECIFY RANGE", Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, 8)
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        If (Getrange Is Nothing) Then
            Exit Sub
        Else
            ' An absolute A1 address such as "$A$5:$F$5" becomes "A5:F5".
            txt_CellAddress.Text = Getrange.Address(Reflection.Missing.Value, Reflection.Missing.Value, Excel.XlReferenceStyle.xlA1, Reflection.Missing.Value, Reflection.Missing.Value).Replace("$", "")
        End If
    End Sub

    Sub EndingRangeData()
        Dim getRange As Microsoft.Office.Interop.Excel.Range = Nothing

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            getRange = Globals.ThisAddIn.Application.InputBox("Please select the row address of last transaction.", "SPECIFY RANGE", Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value, 8)
        Catch ex As Exception
        End Try
        ' Alerts stay off when this method returns, while StartingRangeData turns them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If (getRange Is Nothing) Then
            Exit Sub
        Else
            txt_EndRow.Text = getRange.Address(Reflection.Missing.Value, Reflection.Missing.Value, Excel.XlReferenceStyle.xlA1, Reflection.Missing.Value, Reflection.Missing.Value).Replace("$", "")
        End If
    End Sub

    ''' <summary>
    ''' Restores both application flags before closing, because other handlers may have left them
    ''' off.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The single checkbox checks or clears every entry in the column list.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked Then
            SelectAll(chkl_ColumnNames)
        Else
            UnSelectAll(chkl_ColumnNames)
        End If
    End Sub

    Private Sub Frm_ImportTextFilesWithFormatting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All three branches assign the same tip text.
        If eCAAT_TS_SelectState Then
            QuickTip = "Import Text Files"
        ElseIf SCAAT_SelectState Then
            QuickTip = "Import Text Files"
        Else
            QuickTip = "Import Text Files"
        End If

        ' The result tab at index 1 stays hidden until a fill re-adds it. Checking the
        ' print-report button raises its CheckedChanged handler, which sets the initial layout.
        Me.TabControl1.TabPages.RemoveAt(1)
        rb_PrintReports.Checked = True
    End Sub


    Private Sub rb_PrintReports_CheckedChanged(sender As Object, e As EventArgs) Handles rb_PrintReports.CheckedChanged
        ' Both radio buttons raise CheckedChanged when the selection moves, so only the one
        ' becoming checked changes the layout.
        If rb_PrintReports.Checked Then
            Me.grp_BankStatement.Dock = DockStyle.None
            Me.grp_BankStatement.Visible = False

            Me.Grp_BankStatements.Dock = DockStyle.None
            Me.Grp_BankStatements.Visible = False

            Me.grp_PrintReports.Dock = DockStyle.Fill
            Me.grp_PrintReports.Visible = True

            Me.grp_FillPrintStatement.Dock = DockStyle.Fill
            Me.grp_FillPrintStatement.Visible = True

        End If
    End Sub

    Private Sub rb_BankStatement_CheckedChanged(sender As Object, e As EventArgs) Handles rb_BankStatement.CheckedChanged
        If rb_BankStatement.Checked Then
            Me.grp_PrintReports.Dock = DockStyle.None
            Me.grp_PrintReports.Visible = False

            Me.grp_FillPrintStatement.Dock = DockStyle.None
            Me.grp_FillPrintStatement.Visible = False

            Me.grp_BankStatement.Dock = DockStyle.Fill
            Me.grp_BankStatement.Visible = True

            Me.Grp_BankStatements.Dock = DockStyle.Fill
            Me.Grp_BankStatements.Visible = True


        End If
    End Sub

    Private Sub btn_BankStatementFillData_Click(sender As Object, e As EventArgs) Handles btn_BankStatementFillData.Click
        Try
            ' The tab removal throws when the tab is already gone. The empty catch ignores that,
            ' so repeated fills still proceed.
            dgv_BankStatementTemplateStructure.Rows.Clear()
            TabControl1.TabPages.RemoveAt(1)
        Catch ex As Exception

        End Try
        Me.ErrorProvider1.Clear()
        ' The start address is checked before the end address, so only one error marker shows at a
        ' time.
        If txt_CellAddress.Text = "" Then
            Me.ErrorProvider1.SetError(Me.txt_CellAddress, "Enter the Starting cell address of the data.")
            Exit Sub
        ElseIf txt_EndRow.Text = "" Then
            Me.ErrorProvider1.SetError(Me.txt_EndRow, "Enter the Ending cell address of the data.")
            Exit Sub
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = False
        processThread.Show("Loading data...Please wait.")
        Try
            ' The sheet is cleaned first, so the table built next reflects the merged cells and
            ' the removed empty rows.
            If chk_MergeCells.Checked Then
                MergeMultipleCellsBS()
            End If

            If chk_RemoveUnwantedRows.Checked Then
                Remove_Empty_Rows_BS()
            End If


            ConvertExcelToDataTable_BS()
            EndPrb()

            ' TabPage2 goes back in at index 1 and is selected so the user sees the converted
            ' rows.
            Me.TabControl1.TabPages.Add(Me.TabPage2)
            Me.TabControl1.SelectedIndex = 1
            Me.btn_DeleteUnwantedRows.Visible = True


            ' On success, screen updating is left off; only the error path turns it back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
        Catch ex As Exception
            ' EndPrb runs on both the success and the error paths, so the loading step started
            ' above is ended either way.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
