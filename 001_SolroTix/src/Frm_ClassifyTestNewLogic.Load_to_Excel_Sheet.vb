' Exports the first table of the form's dataset into a new Excel worksheet through the add-in's
' application object, then formats that sheet. The rows travel from the table to a hidden grid,
' then as tab-separated text through the clipboard, and are pasted under a header row written cell
' by cell. Every formatting step after the sheet is added works on whatever sheet is active, so
' the new sheet must stay active throughout. Option Compare Text makes the "=" tag tests
' case-insensitive, but String.Contains in the header scan stays case-sensitive.
Option Compare Text
Imports PRISAREX_GRD.GRD
Imports PRISAREX_TEXT

Imports System.Reflection
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports MsgBox = Prisarex_Classes.Message

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copies the rows of cDs.Tables(0) into a new worksheet through a hidden navigation grid and
    ''' the clipboard, then formats it. A failure part-way is reported with a message, and the
    ''' partly built sheet is left in place.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        ' Declared outside the Try so the Finally block can dispose the grid form on every exit
        ' path, including the early return for an empty result.
        Dim f_Navigate As FrmNavigate = Nothing
        Try
            f_Navigate = New FrmNavigate
            With f_Navigate

                ' An empty table is never bound, so it reaches the RowCount check below without a
                ' data source.
                If cDs.Tables(0).Rows.Count <> 0 Then
                    f_Navigate.DataGridView1.DataSource = cDs.Tables(0)
                End If
                If f_Navigate.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Returning here still runs Finally, which restores screen updating and
                    ' disposes the grid form, and no worksheet has been added yet.
                    Return
                End If


                ' Adding after the active sheet makes the new sheet the active one, and the rest
                ' of the method relies on that.
                Dim NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
                Try
                    ' A name already used in the workbook makes the rename throw, and the fallback
                    ' adds the current millisecond, e.g. "Classify1_347". A second clash would
                    ' escape to the outer handler.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Classify1_" & Now.Millisecond
                End Try

                ' Header text goes in row 1, and column i becomes Excel column i + 1 because
                ' worksheet cells are 1-based.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                Next
                ' Collects zero-based grid indexes of columns tagged N, c or D, matched without
                ' regard to case. Any error ends the scan silently and leaves a partial list.
                Dim numList As New ArrayList
                Try
                    For Each clm As DataGridViewColumn In .DataGridView1.Columns
                        If clm.Tag = "N" Or clm.Tag = "c" Or clm.Tag = "D" Then
                            numList.Add(clm.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim ExcelSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value fills the optional second argument of the late-bound Range call.
                Dim m As Object = System.Reflection.Missing.Value
                ExcelSheet.Range("A1", m).EntireRow.Font.Bold = True
                ' Header text is left out of the copy because row 1 already holds the headers.
                .DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                .DataGridView1.SelectAll()
                Dim text As String = TryCast(.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(text, TextDataFormat.UnicodeText)
                ' The target starts at row 2 and spans the grid's size, e.g. 3 columns and 10 rows
                ' give "A2:C11". The paste replaces whatever the user had on the clipboard.
                ExcelSheet.Range("A2:" & ConvertToLetter(.DataGridView1.ColumnCount) & .DataGridView1.RowCount + 1, m).Select()
                ExcelSheet.Paste()
                Clipboard.Clear()
                ' Records the name the sheet actually received, including a suffixed fallback
                ' name.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                ' After this call the method reaches the sheet again through ActiveSheet rather
                ' than through ExcelSheet.
                releaseObject1(ExcelSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Selecting row 2 before freezing keeps the header row fixed while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                Try
                    ' Grid column order matches the pasted columns, so a grid index plus one is
                    ' the Excel column to right-align.
                    For i As Integer = 0 To numList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numList(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Screen updating is switched off for the header scan and switched back on
                    ' only in Finally.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim ColumnName As String = Nothing
                    Dim col As Integer
                    ' Only the first 50 columns are scanned. A blank header yields Nothing, so
                    ' Contains throws and the inner handler skips that column.
                    For col = 50 To 1 Step -1
                        ColumnName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value
                        Try
                            ' The branch order matters. "DebitCnt" stops here with General format,
                            ' while "DebitAmt" falls through to the Debit/Credit branch and gets
                            ' Comma style. A header such as "Total Cnt" reaches the Sum/Total
                            ' branch and is also styled Comma.
                            If ColumnName.Contains("Debit") And ColumnName.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                ' A single cell's address is absolute, such as "$C$1". Whatever
                                ' REMOVEALPHA returns is used as the Columns key, and a failing
                                ' lookup is skipped by the inner handler.
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf ColumnName.Contains("Credit") And ColumnName.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf ColumnName.Contains("Debit") Or ColumnName.Contains("Credit") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf ColumnName.Contains("Expenditure") And ColumnName.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf ColumnName.Contains("Expenditure") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf ColumnName.Contains("Sum") Or ColumnName.Contains("Total") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select
                                Dim SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                                SelectedRange = REMOVEALPHA(SelectedRange)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SelectedRange & "").EntireColumn.Select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception
                        End Try
                    Next

                    ' Application.Cells refers to the active sheet, so this returns the selection
                    ' to A1 of the new sheet.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try
                ' The whole-column alignment set above also changed row 1, so the header row is
                ' centred and bolded again afterwards.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
                ' The columns are fitted again because Comma style can widen the number columns.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' The calling form closes only after the sheet is fully built, and the grid form
                ' is hidden and disposed here as well as in Finally.
                Me.Close()
                f_Navigate.Hide()
                f_Navigate.Dispose()
                Cursor = Cursors.Default
            End With

        Catch ex As Exception
            ' Any failure not caught by the inner handlers ends here, and the exception text is
            ' shown to the user.
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the early return and failures during the scan, so
            ' Excel is never left with screen updating off.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            If f_Navigate IsNot Nothing Then f_Navigate.Dispose()
        End Try
    End Sub
End Class
