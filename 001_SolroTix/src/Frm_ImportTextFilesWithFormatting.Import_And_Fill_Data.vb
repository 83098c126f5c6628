' Imports a chosen text or Excel file into the Excel host, lets the user name a cell range,
' optionally merges cells and removes rows, and previews the result before the OK button processes
' it. Browsing first closes any workbook already open under the current path's file name. The
' dialog's FileOk then opens the chosen file and stores its extension, directory and full name in
' fields that the other methods read. Fill Data runs the optional steps and shows the preview tab,
' and OK validates options and calls AddDataToExcel. Host DisplayAlerts and ScreenUpdating are
' toggled around each stage.
Option Compare Text

Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports WINCER_PF
Imports System.IO

Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form


    Private Sub btn_BrowsePath_Click(sender As System.Object, e As System.EventArgs) Handles btn_BrowsePath.Click
        Try
            Try
                ' Workbooks is indexed by file name, so on a first browse or an empty path the
                ' lookup throws, the inner Catch swallows it, and DisplayAlerts stays False until
                ' the end of the method.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim wbcfb As Workbook = Globals.ThisAddIn.Application.Workbooks(Path.GetFileName(txt_BrowsePath.Text))
                wbcfb.Close(SaveChanges:=Reflection.Missing.Value, Filename:=Reflection.Missing.Value, RouteWorkbook:=Reflection.Missing.Value)
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
            End Try

            ' Cleared so the dialog does not preselect the previously chosen file.
            Me.OpenFileDialog1.FileName = ""

            ' If neither radio button is checked, the dialog keeps whatever filter it had last
            ' time.
            If rb_PrintReports.Checked = True Then
                Me.OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            ElseIf rb_BankStatement.Checked = True Then
                Me.OpenFileDialog1.Filter = "Excel Files (*.xlsx)|*.xlsx|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            End If

            ' The result is ignored here because the chosen file is handled in
            ' OpenFileDialog1_FileOk, which runs only when the user confirms a file.
            Me.OpenFileDialog1.ShowDialog()

        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = False
    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            txt_BrowsePath.Text = OpenFileDialog1.FileName
            ' These fields are shared with the other import methods of the class.
            Extension = Path.GetExtension(txt_BrowsePath.Text)
            dirName = Path.GetDirectoryName(txt_BrowsePath.Text)
            NewFileName = txt_BrowsePath.Text
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ' FieldInfo uses the Excel column-format code 2 (xlTextFormat) for column 1, and every
            ' delimiter flag in OpenText is False, so each line of the file lands whole in column
            ' A as text.
            Dim FieldList(,) As Integer = New Integer(,) {{1, 2}}
            Globals.ThisAddIn.Application.Workbooks.OpenText(NewFileName, Origin:=437, StartRow:=1, DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, Tab:=False, Semicolon:=False, Comma:=False, Space:=False, Other:=False, OtherChar:=Reflection.Missing.Value, FieldInfo:=FieldList, TextVisualLayout:=Reflection.Missing.Value, DecimalSeparator:=Reflection.Missing.Value, ThousandsSeparator:=Reflection.Missing.Value, TrailingMinusNumbers:=True, Local:=Reflection.Missing.Value)

            ' The range-entry controls appear only after the file opened; on failure the path is
            ' cleared, so btn_Ok_Click's empty-path check stops the import.
            Me.TabControl1.Enabled = True
            Me.lbl_StartCellAddress.Visible = True
            Me.txt_CellAddress.Visible = True
            Me.lbl_to.Visible = True
            Me.txt_EndRow.Visible = True

            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
            txt_BrowsePath.Text = ""
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The table must have at least one row, or Rows(0) throws. The table is changed in place and
    ''' returned. A row like {"Date", "", " Amount "} gives columns Date, an unchanged second name,
    ''' and Amount. A heading that repeats another column's name makes the rename throw.
    ''' </summary>
    Protected Function BuildHeadersFromFirstRowThenRemoveFirstRow(ByVal dt As DataTable) As DataTable
        ' Build column heading from the first row of data
        Dim newColumnsDataRow As DataRow = dt.Rows(0)
        For columnIndex = 0 To dt.Columns.Count - 1
            If String.IsNullOrWhiteSpace(newColumnsDataRow(columnIndex).ToString()) = False Then
                dt.Columns(columnIndex).ColumnName = newColumnsDataRow(columnIndex).ToString().Trim()
            End If
        Next

        ' Delete the row that contains the new column names
        dt.Rows.RemoveAt(0)

        Return dt
    End Function

    Private Sub btn_Ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_Ok.Click

        Try
            ' Option Compare Text makes every string comparison in this class case-insensitive.
            If txt_BrowsePath.Text = "" Then
                MessageBox.Show("Please import the bank statement.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Try
                If rb_PrintReports.Checked = True Then
                    If chk_RemoveUnwantedRows.Checked = True Then
                        ' An empty ComboBox selection is Nothing, and VB treats Nothing = "" as
                        ' True, so this catches "no column chosen".
                        If cb_BaseColumn.SelectedItem = "" Then
                            MessageBox.Show("Please select column based on which the rows has to be deleted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        ElseIf cb_FormatType.SelectedItem = "" Then
                            MessageBox.Show("Please select Format Type.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                    ' Bank statements skip all option checks and go straight to AddDataToExcel.
                    If chk_MergeCells.Checked = True Then
                        If cb_Mergecolumn.SelectedItem = "" Then
                            MessageBox.Show("Please select the column to be merged.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If

                ElseIf rb_BankStatement.Checked = True Then

                End If

            Catch ex As Exception

            End Try

            ' A failure in AddDataToExcel is reported and the form stays open.
            Try
                AddDataToExcel()
            Catch ex As Exception
                GlobalVariable1.EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' Success path only; the failure path above leaves DisplayAlerts as it was.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()

        Catch ex As Exception
            ' Any other error closes the form without showing a message.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub
    Private Sub chk_RemoveUnwantedRows_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_RemoveUnwantedRows.CheckedChanged

    End Sub

    Private Sub chk_MergeCells_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_MergeCells.CheckedChanged
        ' The merge column selector is shown only while merging is enabled.
        If chk_MergeCells.Checked = True Then
            lbl_MergeColumn.Visible = True
            cb_Mergecolumn.Visible = True
        Else
            lbl_MergeColumn.Visible = False
            cb_Mergecolumn.Visible = False
        End If
    End Sub

    Private Sub btn_FillData_Click(sender As System.Object, e As System.EventArgs) Handles btn_FillData.Click
        Try
            ' Unbinding and removing the preview tab lets Fill Data run again without adding
            ' TabPage2 twice. If the tab is already gone, RemoveAt(1) throws and is ignored.
            dgv_FormatedData.DataSource = Nothing
            TabControl1.TabPages.RemoveAt(1)
        Catch ex As Exception

        End Try
        ErrorProvider1.Clear()
        ' Both range boxes must be filled; otherwise the ErrorProvider marks the empty one and
        ' nothing is processed.
        If txt_CellAddress.Text = "" Then
            ErrorProvider1.SetError(txt_CellAddress, "Enter the Starting cell address of the data.")
        ElseIf txt_EndRow.Text = "" Then
            ErrorProvider1.SetError(txt_EndRow, "Enter the Ending cell address of the data.")
        Else
            Globals.ThisAddIn.Application.ScreenUpdating = False
            processThread.Show("Loading data...Please wait.")
            Try
                ' Merging runs before row removal, and both run before conversion, so the
                ' previewed DataTable reflects both edits.
                If chk_MergeCells.Checked = True Then
                    MergeMultipleCells()
                End If
                If chk_RemoveUnwantedRows.Checked = True Then
                    Remove_Empty_Rows_New()
                End If
                ConvertExcelToDataTable()
                GlobalVariable1.EndPrb()
                ' The preview tab is re-added at index 1 and selected.
                TabControl1.TabPages.Add(TabPage2)
                TabControl1.SelectedIndex = 1
                btn_DeleteUnwantedRows.Visible = True
                If System.IO.File.Exists(NewFileName) = True Then
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    Catch ex As Exception

                    End Try
                    Try

                    Catch ex As Exception

                    End Try
                End If
                ' Screen updating stays off after a successful fill; btn_Ok_Click turns it back
                ' on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
            Catch ex As Exception
                ' On failure the preview tab stays removed and screen updating is restored before
                ' the error is shown.
                GlobalVariable1.EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

End Class
