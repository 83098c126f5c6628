' Creates a new Excel sheet from the first table of cDs and formats it for reading. The rows are
' copied by binding the table to a hidden FrmNavigate grid, copying the grid's contents as
' tab-separated text to the clipboard, and pasting that below a header row written cell by cell.
' The column Tag values on that grid decide which columns are right-aligned. Header text in the
' first fifty columns then picks number styles. Option Compare Text makes the late-bound Tag
' comparisons ignore case, but String.Contains in the header scan still matches case exactly.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new sheet placed after the active one, going through a hidden
    ''' FrmNavigate grid and the clipboard, then formats it. The outer Catch reports any error,
    ''' though a failure part-way still leaves a half-formatted sheet.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet2()
        Dim f1 As FrmNavigate = Nothing
        Try
            f1 = New FrmNavigate
            Dim f2 As FrmNavigate
            f2 = f1
            ' An empty table is never bound, so the grid keeps zero rows and the check below ends
            ' the method; the Finally block still disposes f1.
            If cDs.Tables(0).Rows.Count <> 0 Then
                f1.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If f1.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The After argument places the new sheet after the current one, and Excel makes the
            ' new sheet active. Every later ActiveSheet call therefore targets the new sheet.
            Dim xlWorkSheet3 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Try
                ' Renaming fails if a sheet with this name already exists. The fallback adds the
                ' current millisecond, for example "JoinFiles_OnlySecondary_437". If that name is
                ' also taken, the error reaches the outer Catch.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlySecondary"
            Catch
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlySecondary_" & Now.Millisecond
            End Try
            Dim col As Integer
            ' Header row 1 takes the DataTable column names. Column index 0 lands in Excel column
            ' 1, because the sheet is one-based.
            For col = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString
            Next

            Dim listofNumericCols = New ArrayList()
            Try
                For Each column As DataGridViewColumn In f1.DataGridView1.Columns
                    ' Under Option Compare Text the Tag comparison ignores case, so "n", "C" and
                    ' "d" also qualify. These grid indexes drive the right-alignment loop further
                    ' down.
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        listofNumericCols.Add(column.Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim temp = Globals.ThisAddIn.Application.ActiveSheet
            Dim Optional1 As Object = System.Reflection.Missing.Value
            temp.Range("A1", Optional1).EntireRow.Font.Bold = True
            ' Headers are left out of the copy because row 1 already holds them. The grid text is
            ' tab-separated, so Excel splits it into cells when pasting.
            f1.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            f1.DataGridView1.SelectAll()
            Dim returnString As String
            returnString = TryCast(f1.DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(returnString, TextDataFormat.UnicodeText)
            ' The target runs from A2 to the letter ConvertToLetter gives for the column count,
            ' ending at row RowCount + 1. For example, 3 columns and 10 rows give "A2:C11".
            temp.Range("A2:" & ConvertToLetter(f1.DataGridView1.ColumnCount) & f1.DataGridView1.RowCount + 1, Optional1).select()
            temp.paste()
            ' The clipboard is emptied once the paste is done.
            clipboard.clear()
            ' The sheet name is kept in temp_sheetnames.
            temp_sheetnames.add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            ' temp is released here, and later steps read ActiveSheet again instead of reusing it.
            releaseObject1(temp)


            ' Colour index 33 marks this sheet's tab.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            'Formats
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before FreezePanes freezes the pane above it, so header row 1 stays
            ' in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            'RIGHT ALIGNMENT OF NUMERIC CELLS
            Try
                Dim F As Integer
                For F = 0 To listofNumericCols.Count - 1
                    ' The grid index is zero-based, so 1 is added to get the Excel column number.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(listofNumericCols(F) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try

            Try
                Dim i As Integer
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                ' Screen updating stays off during the many Select calls below. It is turned back
                ' on after this inner Try, so an error inside the loop does not leave it off.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim data As String = Nothing
                ' Only header cells 50 down to 1 are checked. An empty header gives Nothing, and
                ' the Contains call then throws; the per-column Catch skips that column.
                For i = 50 To 1 Step -1
                    data = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    Try

                        ' Branch order matters. Count columns such as "Debit Cnt" must get General
                        ' format before the broader Debit/Credit test gives them Comma style. A
                        ' header like "Total Debit" reaches the Debit branch, not the Sum/Total
                        ' one.
                        If (data.Contains("Debit") And data.Contains("Cnt")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ' The selected cell's address, for example "$C$1", goes through
                            ' REMOVEALPHA, and the result is used as the Columns key.
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf (data.Contains("Credit") And data.Contains("Cnt")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                        ElseIf (data.Contains("Debit") Or data.Contains("Credit")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf (data.Contains("Expenditure") And data.Contains("Cnt")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf (data.Contains("Expenditure")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf (data.Contains("Sum") Or data.Contains("Total")) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            Dim ColumnLetter As Object
                            ColumnLetter = Globals.ThisAddIn.Application.Selection.Address
                            ColumnLetter = REMOVEALPHA(ColumnLetter)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnLetter & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try
                Next
                ' Selecting A1 again leaves the cursor at the top of the sheet instead of on the
                ' last column formatted.
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ScreenUpdating = True
            'Entries
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            ' A second autofit fits widths to the text as it looks after the styles above.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' Close() acts on this FrmJoinFiles form. The hidden grid form is then hidden and
            ' disposed.
            Close()
            f1.Hide()
            f1.Dispose()
            f2 = Nothing
            ' The cursor is reset only on this success path.
            Cursor = Cursors.Default
        Catch ex As Exception
            ' Any error not swallowed earlier is shown here, and the sheet keeps whatever was
            ' written before the failure.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If f1 IsNot Nothing Then f1.Dispose()
        End Try
    End Sub

End Class
