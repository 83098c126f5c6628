Partial Public Class GlobalFunctions

    Public Shared Sub Mnu_InsertTick_Click_New()
        UndoFileLocation = Nothing
        Try

            StartPrB()
            Dim FrRw As Integer
            Dim ToRw As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim ToCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' A whole-column selection spans all 1048576 worksheet rows, so the loop stops at the
            ' used range's last row instead.
            If ToRw = 1048576 Then ToRw = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            FrRw = Globals.ThisAddIn.Application.ActiveCell.Row
            For i = 1 To ToRw Step 1
                For j = 1 To ToCol Step 1
                    ' When the active cell is in sheet row 1 and more than one row is selected, the
                    ' first selected row is treated as a header: i jumps to 2 and row 1 stays blank.
                    If i = 1 And FrRw = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                        i = i + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = "P"
                            ' The "P" shows as the tick only in this font, so change both
                            ' together.
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.Color = -11489280
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.size = 12
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = "P"
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.Color = -11489280
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).Font.size = 12
                        End With
                    End If
                Next
            Next
            EndPrb()
            ' Usage is recorded only after every cell is marked.
            eCAAT_UpdateMostUsedFunctions("By Insert Tick")
        Catch ex As Exception
            ' Cells marked before the failure keep their tick.
            EndPrb()
        End Try
    End Sub
End Class
