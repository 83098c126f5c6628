' Copies the comparison result held in the first table of cDs into a new, styled worksheet of the
' workbook that is active in the host add-in. A hidden FrmNavigate grid is bound to that table and
' used only as a source of tab-separated text: the code writes the column names to row 1 itself,
' copies the grid rows through the clipboard and pastes them from A2. The sheet is then formatted
' by alignment, number format, header styling and a frozen header row. With Option Compare Text
' the Tag tests are case-insensitive, so "c" also matches "C", but the later String.Contains
' header tests stay case-sensitive.
Option Compare Text
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.DataSet
Imports System.Collections
Imports System.Net.Mail

Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form


    Private Sub Load_to_Excel_Sheet3()
        Dim frm_Navigate As FrmNavigate = Nothing
        Try
            frm_Navigate = New FrmNavigate
            Dim l_frm_Navigate = frm_Navigate

            ' Binding only a non-empty table means an empty result leaves the grid at zero rows,
            ' which the next check turns into a message and an early exit; the Finally block still
            ' restores screen updating and disposes the grid form.
            If cDs.Tables(0).Rows.Count <> 0 Then
                frm_Navigate.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If frm_Navigate.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Excel makes the new sheet active, so every later ActiveSheet reference points at it.
            Dim Sheet1 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_AllInPrimary"
            Catch
                ' Renaming fails when the workbook already holds a sheet of that name, so the
                ' current millisecond (0 to 999) is appended as a fallback.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_AllInPrimary" & "_" & Now.Millisecond()
            End Try
            ' Headers come from the DataTable column names, written to row 1 one at a time with a
            ' 1-based column number.
            For i = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = (cDs.Tables(0).Columns(i).ToString)
            Next
            Dim mysCol As New ArrayList
            Try

                ' Collects the 0-based indexes of grid columns tagged N, c or D; they are
                ' right-aligned later after adding 1 for Excel's 1-based columns. A failure here
                ' only leaves the list short and does not stop the export.
                For Each col As DataGridViewColumn In frm_Navigate.DataGridView1.Columns

                    If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
                        mysCol.Add(col.Index)
                    End If
                Next
            Catch ex As Exception
            End Try
            Dim sheet = Globals.ThisAddIn.Application.ActiveSheet
            Dim missing = Type.Missing
            ' Copy all the data from DataGridView to the clipboard.
            With sheet.Range("A1", missing).EntireRow.Font
                .Bold = True
            End With

            ' Header text is left out of the copy because row 1 already holds the column names, so
            ' the pasted data must start at row 2.
            frm_Navigate.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


            frm_Navigate.DataGridView1.SelectAll()
            ' SelectAll plus GetClipboardContent yields tab-separated Unicode text of every row,
            ' which Excel splits into cells when pasted.
            Dim content As String = TryCast(frm_Navigate.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(content, TextDataFormat.UnicodeText)
            ' Paste all the data




            With sheet.Range("A2" & ":" & ConvertToLetter(frm_Navigate.DataGridView1.ColumnCount) & frm_Navigate.DataGridView1.RowCount + 1, missing)
                ' The paste target spans A2 to the last grid column and row count plus one. For
                ' example, 3 columns and 10 rows give A2 through the letter ConvertToLetter
                ' returns for 3, on row 11.
                .Select()
            End With
            sheet.Paste()
            ' Clearing right after the paste keeps the exported table out of the user's clipboard.
            Clipboard.Clear()
            releaseObject1(sheet)
            ' The name is read after the rename, so temp_sheetnames gets the suffixed name when
            ' the fallback was used.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.name)
            sheet = Nothing


            With Globals.ThisAddIn.Application.ActiveSheet.tab
                .ColorIndex = 33
            End With
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit


            Globals.ThisAddIn.Application.ActiveSheet.usedrange.verticalalignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.usedrange.horizontalalignment = Excel.XlHAlign.xlHAlignLeft
            With Globals.ThisAddIn.Application.ActiveSheet
                With .Columns("A")
                    .HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With
            End With


            With Globals.ThisAddIn.Application.ActiveSheet
                ' Selecting row 2 before setting FreezePanes freezes everything above it, keeping
                ' the header row visible while scrolling.
                .Rows(2).Select()
                .Application.ActiveWindow.FreezePanes = True
            End With

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select


            Try
                ' Each stored index is selected as an entire column and right-aligned; any error
                ' abandons the remaining columns without stopping the export.
                For y As Integer = 0 To mysCol.Count - 1


                    With Globals.ThisAddIn.Application.ActiveSheet
                        .columns(mysCol(y) + 1).select()
                    End With
                    With Globals.ThisAddIn.Application.Selection
                        .entirecolumn.select
                        .horizontalalignment = Excel.XlHAlign.xlHAlignRight

                    End With

                Next



                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception
            End Try
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                ' Screen updating stays off for the header scan below and is switched back on in
                ' Finally, even when an error occurs.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim str As String = Nothing
                ' Only header cells in columns 50 down to 1 are examined. Empty header cells give
                ' Nothing, so Contains throws and the inner Try skips that column.
                Dim ix As Integer = 50
                Do
                    str = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Value
                    Try
                        ' Order matters: the Cnt cases are tested before the plain Debit/Credit
                        ' and Expenditure cases. So "Debit Cnt" gets General format, while "Debit
                        ' Amount" falls through to the Comma style branch.
                        If str.Contains("Debit") And str.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            ' The cell address is reduced by REMOVEALPHA, and that result is used
                            ' directly as the Columns key for the whole-column selection.
                            Bc = REMOVEALPHA(Bc)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .NumberFormat = "General"

                            End With
                        ElseIf str.Contains("Credit") And str.Contains("Cnt") Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            Bc = REMOVEALPHA(Bc)


                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .NumberFormat = "General"

                            End With
                        ElseIf str.Contains("Debit") Or str.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            Bc = REMOVEALPHA(Bc)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Style = "Comma"

                            End With
                        ElseIf str.Contains("Expenditure") And str.Contains("Cnt") Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            Bc = REMOVEALPHA(Bc)


                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .NumberFormat = "General"

                            End With
                        ElseIf str.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            Bc = REMOVEALPHA(Bc)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Style = "Comma"

                            End With
                        ElseIf str.Contains("Sum") Or str.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ix).Select()
                            Dim Bc = Globals.ThisAddIn.Application.Selection.Address
                            Bc = REMOVEALPHA(Bc)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Bc & "").EntireColumn.Select()
                            With Globals.ThisAddIn.Application.Selection

                                .HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Style = "Comma"

                            End With
                        End If
                    Catch ex As Exception
                    End Try

                    ix = ix - 1
                Loop While ix >= 1
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception
            End Try
            ' The header row is centered after the column-wide alignments above, so row 1
            ' overrides the left or right alignment given to its columns.
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                .verticalalignment = Excel.XlVAlign.xlVAlignCenter
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            End With
            ' set the Style of the header cells to be bold
            With Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow
                .font.bold = True
            End With
            ' Autofit runs a second time because the Comma style and General number formats can
            ' change column widths.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' The calling form closes and the grid form is released only on success; on failure
            ' the error is shown, and Finally disposes the grid form.
            Me.Close()
            frm_Navigate.Hide()
            frm_Navigate.Dispose()
            l_frm_Navigate = Nothing
            Cursor = Cursors.Default




        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            If frm_Navigate IsNot Nothing Then frm_Navigate.Dispose()
        End Try

    End Sub

End Class
