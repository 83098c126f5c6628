' Loads a block of the active Excel sheet into the form's DataTable `datatab` in two stages.
' LoadExcelColumnData reads the header row at the address in txt_CellAddress, creates one column
' per non-empty header cell and fills the merge/base combo boxes and the column checklist. When
' only one header cell is found, it runs Excel's text-to-columns dialog and tries again.
' ConvertExcelToDataTable must run afterwards, because it reads exactly as many cells per row as
' `datatab` has columns. It then drops unchecked columns and binds the table to the grid.
Option Compare Text
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports SolroTix.Globals
Imports VB = Microsoft.VisualBasic
Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the excel to data table.
    ''' </summary>
    Protected Sub ConvertExcelToDataTable()
        Try
            Dim LastRow As Integer = 0
            LastRow = ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim mRow As Integer = 0
            Dim mColumn As Integer = 0
            Dim mEndRow As Integer = 0
            Dim mEndColumn As Integer = 0
            Dim range = ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text)
            mColumn = range.Column
            range = ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text)
            mRow = range.Row
            range = ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text)
            mEndColumn = range.Column
            range = ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text)
            mEndRow = range.Row
            Dim Rowcellcollection As New List(Of String)()
            ' Starts one row below the header, so the header itself is not read as data.
            mRow = mRow + 1
            For i As Integer = mRow To mEndRow
                Rowcellcollection.Clear()
                ' The row width comes from the existing columns. For example, a header at column 3
                ' with 4 columns reads columns 3 to 6.
                For j As Integer = mColumn To mColumn + datatab.Columns.Count - 1
                    Dim value As String = ""
                    Try
                        ' A cell whose value cannot be turned into a String leaves `value` as ""
                        ' rather than aborting the row.
                        value = ThisAddIn.Application.ActiveSheet.Cells(i, j).Value
                    Catch ex As Exception
                    End Try
                    Try
                        ' If a cell repeats a column name, the row is treated as a repeated
                        ' header. The partial row is discarded and the rest of it is not read.
                        If value <> Nothing Then
                            If (datatab.Columns.Contains(value)) Then
                                Rowcellcollection.Clear()
                                Exit For
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If value <> Nothing Then
                            Rowcellcollection.Add(value.ToString())
                        Else
                            Rowcellcollection.Add("")
                        End If
                    Catch ex As Exception

                    End Try
                Next
                Try
                    If Rowcellcollection.Count <> 0 Then
                        ' Rows that are empty or hold only whitespace are skipped. A row cleared
                        ' at a repeated header has Count 0 and is skipped as well.
                        If (Rowcellcollection.All(Function(x) String.IsNullOrWhiteSpace(x))) Then

                        Else
                            datatab.Rows.Add(Rowcellcollection.ToArray())
                        End If
                    End If
                Catch ex As Exception

                End Try


            Next
            ' Column removal happens only after all rows are added. Before that, each row array
            ' still matches the full column count.
            For index As Integer = 0 To chkl_ColumnNames.Items.Count - 1

                If Not chkl_ColumnNames.GetItemChecked(index) Then
                    If (datatab.Columns.Contains(chkl_ColumnNames.Items(index).ToString())) Then

                        datatab.Columns.Remove(chkl_ColumnNames.Items(index).ToString())
                    End If

                End If

            Next
            dgv_FormatedData.DataSource = datatab

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Loads the excel column data.
    ''' </summary>
    Protected Sub LoadExcelColumnData()
        ' Each pass re-reads the header. A single-name header opens text-to-columns and loops
        ' again; cancelling the dialog ends the load.
        Try
            While (True)
                ThisAddIn.Application.ScreenUpdating = False
                ' Each pass starts from an empty table, so a retry after text-to-columns does not
                ' keep columns from the failed pass.
                datatab.Columns.Clear()
                datatab.Rows.Clear()
                Dim CompletePath As String = ""
                Dim LastRow As Integer = 0
                ' This gives the last used column. For example, a used range that starts at column
                ' 2 and is 5 columns wide ends at column 6.
                LastRow = ThisAddIn.Application.ActiveSheet.UsedRange.Column + ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                CompletePath = txt_CellAddress.Text

                Dim mColumn As Integer = 0
                Dim mRow As Integer = 0
                Dim MergedRowCount As Integer = 0
                Dim range = ThisAddIn.Application.ActiveSheet.Range(CompletePath)
                ' A header address covering several rows gives a count above 1 and takes the merge
                ' branch below.
                MergedRowCount = range.Rows.Count
                Dim tmpcolumn As Integer = 0
                range = ThisAddIn.Application.ActiveSheet.Range(CompletePath)
                tmpcolumn = range.Rows(1).Row
                Dim distinctLetters As String
                If MergedRowCount = 1 Then
                ElseIf MergedRowCount > 1 Then
                    ' The column-A value in row 8 is the marker compared against in the loop
                    ' below.
                    distinctLetters = ThisAddIn.Application.ActiveSheet.Cells(8, 1).Value
                    For k As Object = tmpcolumn To ThisAddIn.Application.ActiveSheet.UsedRange.Row + ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                        ' After the first pass, the body also adds one to `k`, so together with
                        ' Next it advances two rows at a time.
                        If k <> tmpcolumn Then
                            k = k + 1
                        End If
                        If k <> tmpcolumn Then
                            ' When the row below holds the marker value, this row is left
                            ' unmerged.
                            If ThisAddIn.Application.ActiveSheet.Cells(k + 1, 1).Value = distinctLetters Then
                                Continue For
                            End If
                        End If

                        ' Appends the next row's column-A text to this row, separated by four
                        ' spaces, and blanks the next row. Two physical rows thus become one.
                        ThisAddIn.Application.ActiveSheet.Cells(k, 1).Value = ThisAddIn.Application.ActiveSheet.Cells(k, 1).Value & "    " & ThisAddIn.Application.ActiveSheet.Cells(k + 1, 1).Value
                        ThisAddIn.Application.ActiveSheet.Cells(k + 1, 1).Value = ""

                    Next

                End If
                range = ThisAddIn.Application.ActiveSheet.Range(CompletePath)
                mColumn = range.Column
                range = ThisAddIn.Application.ActiveSheet.Range(CompletePath)
                mRow = range.Row
                Dim ListForColumnNames As New List(Of String)()
                Dim ListForAddress As New List(Of String)()
                For i As Integer = mColumn To LastRow
                    If ThisAddIn.Application.ActiveSheet.Cells(mRow, i).Value IsNot Nothing Then
                        ListForColumnNames.Add(ThisAddIn.Application.ActiveSheet.Cells(mRow, i).Value)
                        ' Keeps only the column letter of the address. For example, "$B$4" splits
                        ' into "", "B" and "4", and index 1 is "B".
                        ListForAddress.Add(Split(ThisAddIn.Application.ActiveSheet.Cells(mRow, i).Address, "$")(1))
                    End If
                Next
                ' Two or more header cells count as a usable header. Zero cells also land here,
                ' because only exactly one goes to the Else branch.
                If (ListForColumnNames.Count <> 1) Then
                    For h As Integer = 0 To ListForColumnNames.Count - 1
                        Dim columnName As String = ""
                        Try
                            columnName = ListForColumnNames(h).ToString()
                        Catch ex As Exception

                        End Try
                        ' Under VB string comparison, Nothing compares equal to "", so this adds
                        ' only non-empty names to the lists.
                        If columnName <> "" Or columnName <> Nothing Then
                            cb_Mergecolumn.Items.Add(columnName)
                            cb_BaseColumn.Items.Add(columnName)
                            chkl_ColumnNames.Items.Add(columnName)
                        End If

                        ' The column is added even when its name is empty, in which case DataTable
                        ' assigns a default name. A duplicate name throws and ends the load in the
                        ' outer Catch.
                        datatab.Columns.Add(columnName)
                    Next

                    distinctLetters = ""
                    MergedRowCount = 0
                    Exit While
                Else
                    ThisAddIn.Application.ScreenUpdating = False
                    ThisAddIn.Application.DisplayAlerts = False
                    Dim Lastrow1 As Integer = 0
                    Lastrow1 = ThisAddIn.Application.ActiveSheet.UsedRange.Row + ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                    Dim CellAddress As String = ListForAddress(0)
                    ' Selects that one column from the header row down to the last used row, for
                    ' example "B4:B120", as the input for text-to-columns.
                    ThisAddIn.Application.ActiveSheet.Range(CellAddress & mRow & ":" & CellAddress & Lastrow1).Select
                    ' Show returns False when the user cancels, which stops the loop instead of
                    ' asking again.
                    If Not ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogTextToColumns).Show() Then Exit While
                    ' The While loop then rereads the header, which text-to-columns may have split
                    ' into several cells.
                    ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
                End If

            End While
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
