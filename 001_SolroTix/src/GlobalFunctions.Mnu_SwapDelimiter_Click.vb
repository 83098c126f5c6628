' Two Excel add-in menu handlers that work cell by cell on the current selection. Both address
' cells through Selection.Cells, whose row and column indices are relative to the selection's
' top-left cell. The first handler asks for confirmation and then negates each cell that has a
' value. The second rewrites text such as "1.234,56" as "1,234.56" and formats the column as
' currency. It wraps its work between GlobalVariable1.StartPrB and EndPrb, and calls EndPrb on
' each exit path shown.
Option Compare Text

Imports adoc = Microsoft.Office.Interop.Word
Imports win = System.Windows.Forms
Imports Newtonsoft.Json
Imports wex = Microsoft.Office.Interop.Excel
Imports wf = System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports itext = iTextSharp.text
Imports itextPDF = iTextSharp.text.pdf.PdfWriter

Partial Public Class GlobalFunctions

    Public Shared Sub Mnu_ReversePolarity_Click()
        Try

            ' The prompt is shown before anything is read, so Cancel only takes effect through the
            ' later result checks, and nothing is changed.
            Dim result As DialogResult = MessageBox.Show(" Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            Dim icount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim icountcolumn As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' This branch is taken when the selection has at least as many rows as the used range,
            ' for example a whole column. Rows are then limited to the used range's row count, and
            ' the first row is skipped.
            If icount >= Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count() Then
                If result.Equals(DialogResult.OK) Then
                    Dim irow As Integer
                    Dim icolumn As Integer
                    irow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
                    ' The loop starts at 2, so row 1 of the selection is left as it is. When the
                    ' selection is not this large, the other branch starts at 1.
                    For x As Integer = 2 To irow
                        For y = 1 To icountcolumn
                            With Globals.ThisAddIn.Application.Selection.Cells(x, y)
                                Try
                                    ' Text or error cells make the multiplication throw. The empty
                                    ' catch leaves such a cell unchanged and moves on to the next
                                    ' cell.
                                    If .value IsNot Nothing Then Globals.ThisAddIn.Application.Selection.Cells(x, y).value = -1 * Globals.ThisAddIn.Application.Selection.Cells(x, y).value

                                Catch ex As Exception
                                End Try
                            End With
                        Next
                    Next

                End If
            Else

                If result.Equals(DialogResult.OK) Then

                    ' The loop covers exactly the selected rows, so nothing outside the selection
                    ' is touched.
                    For x As Integer = 1 To icount
                        For y = 1 To icountcolumn
                            With Globals.ThisAddIn.Application.Selection.Cells(x, y)
                                Try
                                    If .value IsNot Nothing Then Globals.ThisAddIn.Application.Selection.Cells(x, y).value = -1 * Globals.ThisAddIn.Application.Selection.Cells(x, y).value

                                Catch ex As Exception
                                End Try
                            End With
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_SwapDelimiter_Click()
        Try
            GlobalVariable1.StartPrB()
            Dim irow As Integer

            Dim icount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim iColumnCount As Integer = Globals.ThisAddIn.Application.Selection.columns.Count

            Dim curCOLUMN As Long = Globals.ThisAddIn.Application.ActiveCell.Column

            ' A row count of 1048576 is the full sheet height, which means whole columns are
            ' selected. The count is cut to the last used row. For example, a used range that
            ' starts at row 3 and spans 10 rows gives 3 + 10 - 1 = 12.
            If icount = 1048576 Then
                icount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            irow = Globals.ThisAddIn.Application.ActiveCell.Row

            For x As Integer = 1 To icount
                For y = 1 To iColumnCount
                    ' This check applies only when the active cell is in row 1, which is treated
                    ' as a header row.
                    If x = 1 And irow = 1 Then
                        ' Changing x inside the inner loop skips row 1 for every column. From here
                        ' on x stays 2 for the remaining columns, which then take the Else branch,
                        ' and the outer Next moves on to 3. With a one-row selection, x becomes 2,
                        ' which is above icount, and both loops end.
                        x = x + 1
                        If x > icount Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(x, y)
                            Try
                                ' An empty cell gives Nothing and is skipped.
                                Dim smystring As String = Globals.ThisAddIn.Application.Selection.Cells(x, y).value
                                If smystring Is Nothing Then Continue For
                                ' Only the first two dot-separated parts are used. "1.234,56"
                                ' becomes "1,234.56", but "1.234.567,89" has no comma in its
                                ' second part, so it is left unchanged.
                                Dim sGetSplit As String() = smystring.Split(".")
                                If sGetSplit.Length >= 2 Then
                                    Try
                                        Dim SSplitLoc As String() = sGetSplit(1).Split(",")
                                        If SSplitLoc.Length = 2 Then
                                            Dim sum As String = sGetSplit(0) & "," & SSplitLoc(0) & "." & SSplitLoc(1)
                                            Globals.ThisAddIn.Application.Selection.Cells(x, y).value = sum
                                            ' The currency format is applied to the whole column
                                            ' containing the cell, not just to the converted cell.
                                            .EntireColumn.numberformat = "$0.00"
                                        Else
                                        End If

                                    Catch ex As Exception
                                    End Try

                                Else
                                    ' A value with no dot is written back as its string form.
                                    Globals.ThisAddIn.Application.Selection.Cells(x, y).value = smystring

                                End If
                            Catch ex As Exception
                                ' A failure converting the cell value to String lands here. The
                                ' progress display is closed and the message is shown, and the
                                ' whole run stops. Cells already rewritten keep their new values.
                                GlobalVariable1.EndPrb()
                                MessageBox.Show("The selected column is not a number", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End With
                    Else

                        With Globals.ThisAddIn.Application.Selection.Cells(x, y)
                            Try
                                Dim smystring As String = Globals.ThisAddIn.Application.Selection.Cells(x, y).value
                                If smystring Is Nothing Then Continue For
                                Dim sGetSplit As String() = smystring.Split(".")
                                If sGetSplit.Length >= 2 Then
                                    Dim SSplitLoc As String() = sGetSplit(1).Split(",")
                                    If SSplitLoc.Length = 2 Then
                                        Try
                                            Dim sum As String = sGetSplit(0) & "," & SSplitLoc(0) & "." & SSplitLoc(1)
                                            Globals.ThisAddIn.Application.Selection.Cells(x, y).value = sum
                                            .EntireColumn.numberformat = "$0.00"

                                        Catch ex As Exception
                                        End Try
                                    Else
                                    End If

                                Else
                                    Globals.ThisAddIn.Application.Selection.Cells(x, y).value = smystring

                                End If
                            Catch ex As Exception
                                GlobalVariable1.EndPrb()
                                MessageBox.Show("The selected column is not a number", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End With

                    End If

                Next
            Next
            ' Reached after all cells have been processed without an early exit.
            GlobalVariable1.EndPrb()
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try
    End Sub


End Class
