' Copies the consolidation result in cDs.Tables(0) into a new worksheet of the active Excel
' workbook, then formats it. A FrmNavigate grid that is never shown is bound to the table only to
' produce tab-delimited clipboard text for the body rows, while the header row is written straight
' from the table's column names. Formatting runs in three passes: fixed columns B and C, grid
' columns tagged N, c or D, and a keyword scan of header cells 50 down to 1. The new sheet's name
' is added to temp_sheetnames before the form closes and the menus are refreshed.
Option Compare Text

Imports CAAT.GlobalVariable1
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.DataVisualization.Charting
Imports Win_32
Imports WINCER_Tab

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    'This Subroutine is used to send the result of Consolidation to Excel without showing the Navigate Form
Sub Consolidate_Load_to_Excel_Sheet()
        Dim frmN As New FrmNavigate
        Dim tmpfrmn As FrmNavigate = frmN
        ' When the table has no rows the grid is left unbound, so its RowCount stays 0 and the
        ' message branch below runs instead of creating a sheet.
        If cDs.Tables(0).Rows.Count <> 0 Then
            frmN.DataGridView1.DataSource = cDs.Tables(0)
        End If

        If frmN.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' The new sheet is added after the current active sheet and becomes the active sheet,
            ' and everything below writes through ActiveSheet rather than newsht.
            Dim newsht As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value,
                                     Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Consolidate_Result"
            Catch ex As Exception
                ' Renaming fails if a sheet with that name already exists, so the current minute
                ' is appended instead, e.g. at 10:07 the name becomes "Consolidate_Result_7".
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Consolidate_Result_" & Now.Minute

            End Try

            'Populate Column Names
            Dim i As Long = 1
            Dim j As Integer
            Dim tmparr As New ArrayList
            j = 0
            Dim n As Integer
            ' Excel cells are 1-based, so j runs one ahead of n: table column 0 goes to cell
            ' (1,1), column 1 to (1,2).
            For n = 0 To cDs.Tables(0).Columns.Count - 1
                j = j + 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j) = cDs.Tables(0).Columns(j - 1).ToString
            Next
            Dim col As DataGridViewColumn
            Try
                For Each col In frmN.DataGridView1.Columns
                    ' Tag is compared as an Object, so Option Compare Text makes these checks
                    ' case-insensitive and "C" matches "c" too. The stored indexes are zero-based
                    ' grid indexes.
                    If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
                        tmparr.Add(col.Index)
                    End If

                Next col
            Catch ex As Exception
            End Try

            With Globals.ThisAddIn.Application.ActiveSheet
                .Range("A1", Type.Missing).EntireRow.Font.Bold = True

                ' Header text is left out because row 1 already holds the column names, so the
                ' clipboard holds only data rows, one line per row with tab-separated cells.
                frmN.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                frmN.DataGridView1.SelectAll()
                Dim copy_data As String = CType(frmN.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(copy_data, TextDataFormat.UnicodeText)

                ' Data starts at row 2, so the last row is RowCount + 1. For example, 10 grid rows
                ' and 5 columns give a target ending in row 11 at the column ConvertToLetter
                ' returns for 5.
                .Range("A2:" & ConvertToLetter(frmN.DataGridView1.ColumnCount) & CStr(frmN.DataGridView1.RowCount + 1), Type.Missing).Select()
                .Paste()

                ' The pasted text is removed from the clipboard once it has been pasted.
                Clipboard.Clear()

            End With
            ' The actual sheet name is recorded here, including the minute suffix if the first
            ' rename failed.
            temp_sheetnames.Add(CStr(Globals.ThisAddIn.Application.ActiveSheet.Name))
            ' Only the COM reference held in newsht is released. The sheet stays in the workbook
            ' and is still reached through ActiveSheet.
            releaseObject1(newsht)
            With Globals.ThisAddIn.Application.ActiveSheet
                .Tab.ColorIndex = 33
                .columns.autofit()
                .usedrange.verticalalignment = XlVAlign.xlVAlignTop
                .usedrange.horizontalalignment = XlHAlign.xlHAlignLeft
                .Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                .Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                .Range("C2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Try
                    .Columns("C:C").EntireColumn.Select()
                    ' Any error from applying the Comma style is ignored, so the remaining
                    ' formatting still runs.
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To tmparr.Count - 1

                        ' Adding 1 turns the zero-based grid index from tmparr into Excel's
                        ' 1-based column number.
                        .columns(tmparr.Item(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next


                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                    ' Screen redraw is switched off before the loop below, which selects one
                    ' column after another.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim arbarlow As String = Nothing
                    Dim High As Integer = 50
                    ' Header cells are read from column 50 down to column 1, so columns past 50
                    ' are never formatted here. An empty header gives Nothing, and the Contains
                    ' call on it throws; the inner Try skips that column.
                    Do
                        arbarlow = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Value
                        Try
                            ' String.Contains is case-sensitive even under Option Compare Text.
                            ' The order of branches matters: a header such as "Debit Cnt" matches
                            ' here and gets General format, while "Debit Amount" falls through to
                            ' the Comma branch further down.
                            If arbarlow.Contains("Debit") And arbarlow.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()

                                Dim str As Object
                                ' The header cell's address, such as "$D$1" for column 4, is
                                ' passed through REMOVEALPHA, and the result is used as the key
                                ' for Columns.
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                            ElseIf arbarlow.Contains("Credit") And arbarlow.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()
                                Dim str As Object
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf arbarlow.Contains("Debit") Or arbarlow.Contains("Credit") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()

                                Dim str As Object
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf arbarlow.Contains("Expenditure") And arbarlow.Contains("Cnt") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()

                                Dim str As Object
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                            ElseIf arbarlow.Contains("Expenditure") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()
                                Dim str As Object
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            ElseIf arbarlow.Contains("Sum") Or arbarlow.Contains("Total") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, High).Select()
                                Dim str As Object
                                str = Globals.ThisAddIn.Application.Selection.Address
                                str = REMOVEALPHA(str)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If

                        Catch ex As Exception
                        End Try
                        High = High - 1

                    Loop Until High < 1
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception
                End Try

                ' Selecting row 2 before turning on FreezePanes freezes row 1, so the headers stay
                ' visible while scrolling.
                .Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                .cells(1, 1).select()

                ' The header row is centered and bolded again after the column-wide alignment
                ' changes above, which also changed row 1.
                .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                .cells(1, 1).entirerow.font.bold = True
                ' Column widths are fitted again after all the style changes, so they fit the
                ' widened Comma-formatted values.
                .columns.autofit()
            End With
            Me.Close()

            GlobalVariable1.EnableDisableMenuAfterExcelView()
            ' tmpfrmn refers to the same grid form as frmN, so this disposes the form that was
            ' used only for the clipboard copy.
            tmpfrmn.Hide()
            tmpfrmn.Dispose()
            tmpfrmn = Nothing

            ' The cursor is reset only on this path; the no-records branch leaves it as it was.
            Me.Cursor = Cursors.Default

        End If
    End Sub

End Class
