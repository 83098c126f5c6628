' Converts cells in the active Excel selection whose text ends in a minus sign, such as "150-",
' into negative numbers, working row by row and column by column. GlobalVariable1.StartPrB is
' called first, and EndPrb is called on every exit path.
Option Compare Text

Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_MoveMinusSignToFront_Click()
        Try
            GlobalVariable1.StartPrB()
            Dim R As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim C As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim i As Integer, j As Integer, AI_BORDER As Long
            AI_BORDER = Globals.ThisAddIn.Application.ActiveCell.Column
            ' 1048576 is Excel's sheet row count, so a whole-column selection is cut down to the
            ' last used row. For example, a used range starting at row 3 with 10 rows gives R = 3
            ' + 10 - 1 = 12.
            If R = 1048576 Then
                R = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            Dim c2 As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
            For i = 1 To R
                For j = 1 To C
                    ' When the active cell is in row 1, row 1 is skipped by moving i to 2 before
                    ' converting. A one-row selection then leaves the inner loop at once.
                    If i = 1 And c2 = 1 Then
                        i = i + 1
                        If i > R Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Try
                                If Left(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, 1) = "-" Then
                                End If
                                If Right(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, 1) = "-" Then
                                    ' Dropping the last character and multiplying by -1 relies on
                                    ' implicit conversion. For example, "150-" becomes "150" and
                                    ' then -150. Text such as "abc-" throws here instead.
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = -1 * Left(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value) - 1)
                                End If
                            Catch ex As Exception
                                ' Cells converted before the failing one keep their new values.
                                ' The whole run stops at the first bad cell.
                                GlobalVariable1.EndPrb()
                                MessageBox.Show("Selected cells are not number format", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Try
                                If Left(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, 1) = "-" Then
                                End If
                                If Right(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, 1) = "-" Then
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = -1 * Left(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value) - 1)
                                End If
                            Catch ex As Exception
                                GlobalVariable1.EndPrb()
                                MessageBox.Show("Selected cells are not number format", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End Try
                        End With
                    End If
                Next
            Next
            GlobalVariable1.EndPrb()
        Catch ex As Exception
            ' Any other error ends the run with no message.
            GlobalVariable1.EndPrb()
        End Try
    End Sub
End Class
